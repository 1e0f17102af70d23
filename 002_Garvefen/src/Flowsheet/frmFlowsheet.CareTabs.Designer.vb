Namespace Flowsheet
Partial Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFlowsheet))
        Dim Style1 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style2 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style3 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style4 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style5 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style6 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style7 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Dim Style8 As C1.Win.C1TrueDBGrid.Style = New C1.Win.C1TrueDBGrid.Style()
        Me.grpNrsNursingCares.Controls.Add(Me.lblNrsNursingCaresComments)
        Me.grpNrsNursingCares.Controls.Add(Me.txtCommentsNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdCancelNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdSaveNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdReviseNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdNewNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdShowRevisedNrsNursingCares)
        Me.grpNrsNursingCares.Controls.Add(Me.cmdViewCommentsNrsNursingCares)
        Me.grpNrsNursingCares.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsNursingCares.Name = "grpNrsNursingCares"
        Me.grpNrsNursingCares.Size = New System.Drawing.Size(590, 523)
        Me.grpNrsNursingCares.TabIndex = 1
        Me.grpNrsNursingCares.TabStop = False
        '
        'lblNrsNursingCaresComments
        '
        Me.lblNrsNursingCaresComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsNursingCaresComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsNursingCaresComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsNursingCaresComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsNursingCaresComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsNursingCaresComments.Location = New System.Drawing.Point(15, 433)
        Me.lblNrsNursingCaresComments.Name = "lblNrsNursingCaresComments"
        Me.lblNrsNursingCaresComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsNursingCaresComments.TabIndex = 22
        Me.lblNrsNursingCaresComments.Tag = Nothing
        Me.lblNrsNursingCaresComments.Value = "Comments for:"
        Me.lblNrsNursingCaresComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsNursingCaresComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsNursingCares
        '
        Me.txtCommentsNrsNursingCares.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsNursingCares.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsNursingCares.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsNursingCares.MaxLength = 2000
        Me.txtCommentsNrsNursingCares.Name = "txtCommentsNrsNursingCares"
        Me.txtCommentsNrsNursingCares.ReadOnly = True
        Me.txtCommentsNrsNursingCares.Size = New System.Drawing.Size(561, 22)
        Me.txtCommentsNrsNursingCares.TabIndex = 21
        '
        'cmdCancelNrsNursingCares
        '
        Me.cmdCancelNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdCancelNrsNursingCares.Enabled = False
        Me.cmdCancelNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsNursingCares.Location = New System.Drawing.Point(494, 486)
        Me.cmdCancelNrsNursingCares.Name = "cmdCancelNrsNursingCares"
        Me.cmdCancelNrsNursingCares.Size = New System.Drawing.Size(82, 25)
        Me.cmdCancelNrsNursingCares.TabIndex = 19
        Me.cmdCancelNrsNursingCares.Text = "Cancel"
        Me.cmdCancelNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdCancelNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsNursingCares
        '
        Me.cmdSaveNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdSaveNrsNursingCares.Enabled = False
        Me.cmdSaveNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsNursingCares.Location = New System.Drawing.Point(407, 486)
        Me.cmdSaveNrsNursingCares.Name = "cmdSaveNrsNursingCares"
        Me.cmdSaveNrsNursingCares.Size = New System.Drawing.Size(82, 25)
        Me.cmdSaveNrsNursingCares.TabIndex = 18
        Me.cmdSaveNrsNursingCares.Text = "Save"
        Me.cmdSaveNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdSaveNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsNursingCares
        '
        Me.cmdReviseNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdReviseNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsNursingCares.Location = New System.Drawing.Point(319, 486)
        Me.cmdReviseNrsNursingCares.Name = "cmdReviseNrsNursingCares"
        Me.cmdReviseNrsNursingCares.Size = New System.Drawing.Size(82, 25)
        Me.cmdReviseNrsNursingCares.TabIndex = 17
        Me.cmdReviseNrsNursingCares.Text = "Revise"
        Me.cmdReviseNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdReviseNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsNursingCares
        '
        Me.cmdNewNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdNewNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsNursingCares.Location = New System.Drawing.Point(231, 486)
        Me.cmdNewNrsNursingCares.Name = "cmdNewNrsNursingCares"
        Me.cmdNewNrsNursingCares.Size = New System.Drawing.Size(82, 25)
        Me.cmdNewNrsNursingCares.TabIndex = 16
        Me.cmdNewNrsNursingCares.Text = "New"
        Me.cmdNewNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdNewNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsNursingCares
        '
        Me.cmdShowRevisedNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsNursingCares.Location = New System.Drawing.Point(130, 486)
        Me.cmdShowRevisedNrsNursingCares.Name = "cmdShowRevisedNrsNursingCares"
        Me.cmdShowRevisedNrsNursingCares.Size = New System.Drawing.Size(89, 25)
        Me.cmdShowRevisedNrsNursingCares.TabIndex = 15
        Me.cmdShowRevisedNrsNursingCares.Text = "Show Revised"
        Me.cmdShowRevisedNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsNursingCares
        '
        Me.cmdViewCommentsNrsNursingCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsNursingCares.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsNursingCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsNursingCares.Location = New System.Drawing.Point(6, 486)
        Me.cmdViewCommentsNrsNursingCares.Name = "cmdViewCommentsNrsNursingCares"
        Me.cmdViewCommentsNrsNursingCares.Size = New System.Drawing.Size(120, 25)
        Me.cmdViewCommentsNrsNursingCares.TabIndex = 14
        Me.cmdViewCommentsNrsNursingCares.Text = "View NC Comments"
        Me.cmdViewCommentsNrsNursingCares.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsNursingCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsNursingCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsEnvironments
        '
        Me.tabNrsEnvironments.Controls.Add(Me.grpNrsEnvironments)
        Me.tabNrsEnvironments.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsEnvironments.Name = "tabNrsEnvironments"
        Me.tabNrsEnvironments.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsEnvironments.TabIndex = 10
        Me.tabNrsEnvironments.Tag = "10"
        Me.tabNrsEnvironments.Text = "Environment 22:23"
        '
        'grpNrsEnvironments
        '
        Me.grpNrsEnvironments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsEnvironments.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsEnvironments.Controls.Add(Me.lblNrsEnvironmentsComments)
        Me.grpNrsEnvironments.Controls.Add(Me.txtCommentsNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdCancelNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdSaveNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdReviseNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdNewNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdShowRevisedNrsEnvironments)
        Me.grpNrsEnvironments.Controls.Add(Me.cmdViewCommentsNrsEnvironments)
        Me.grpNrsEnvironments.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsEnvironments.Name = "grpNrsEnvironments"
        Me.grpNrsEnvironments.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsEnvironments.TabIndex = 1
        Me.grpNrsEnvironments.TabStop = False
        '
        'lblNrsEnvironmentsComments
        '
        Me.lblNrsEnvironmentsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsEnvironmentsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsEnvironmentsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsEnvironmentsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsEnvironmentsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsEnvironmentsComments.Location = New System.Drawing.Point(15, 433)
        Me.lblNrsEnvironmentsComments.Name = "lblNrsEnvironmentsComments"
        Me.lblNrsEnvironmentsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsEnvironmentsComments.TabIndex = 22
        Me.lblNrsEnvironmentsComments.Tag = Nothing
        Me.lblNrsEnvironmentsComments.Value = "Comments for:"
        Me.lblNrsEnvironmentsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsEnvironmentsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsEnvironments
        '
        Me.txtCommentsNrsEnvironments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsEnvironments.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsEnvironments.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsEnvironments.MaxLength = 2000
        Me.txtCommentsNrsEnvironments.Name = "txtCommentsNrsEnvironments"
        Me.txtCommentsNrsEnvironments.ReadOnly = True
        Me.txtCommentsNrsEnvironments.Size = New System.Drawing.Size(956, 22)
        Me.txtCommentsNrsEnvironments.TabIndex = 21
        '
        'cmdCancelNrsEnvironments
        '
        Me.cmdCancelNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdCancelNrsEnvironments.Enabled = False
        Me.cmdCancelNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsEnvironments.Location = New System.Drawing.Point(710, 486)
        Me.cmdCancelNrsEnvironments.Name = "cmdCancelNrsEnvironments"
        Me.cmdCancelNrsEnvironments.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsEnvironments.TabIndex = 19
        Me.cmdCancelNrsEnvironments.Text = "Cancel"
        Me.cmdCancelNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdCancelNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsEnvironments
        '
        Me.cmdSaveNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdSaveNrsEnvironments.Enabled = False
        Me.cmdSaveNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsEnvironments.Location = New System.Drawing.Point(621, 486)
        Me.cmdSaveNrsEnvironments.Name = "cmdSaveNrsEnvironments"
        Me.cmdSaveNrsEnvironments.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsEnvironments.TabIndex = 18
        Me.cmdSaveNrsEnvironments.Text = "Save"
        Me.cmdSaveNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdSaveNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsEnvironments
        '
        Me.cmdReviseNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdReviseNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsEnvironments.Location = New System.Drawing.Point(532, 486)
        Me.cmdReviseNrsEnvironments.Name = "cmdReviseNrsEnvironments"
        Me.cmdReviseNrsEnvironments.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsEnvironments.TabIndex = 17
        Me.cmdReviseNrsEnvironments.Text = "Revise"
        Me.cmdReviseNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdReviseNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsEnvironments
        '
        Me.cmdNewNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdNewNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsEnvironments.Location = New System.Drawing.Point(443, 486)
        Me.cmdNewNrsEnvironments.Name = "cmdNewNrsEnvironments"
        Me.cmdNewNrsEnvironments.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsEnvironments.TabIndex = 16
        Me.cmdNewNrsEnvironments.Text = "New"
        Me.cmdNewNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdNewNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsEnvironments
        '
        Me.cmdShowRevisedNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsEnvironments.Location = New System.Drawing.Point(281, 486)
        Me.cmdShowRevisedNrsEnvironments.Name = "cmdShowRevisedNrsEnvironments"
        Me.cmdShowRevisedNrsEnvironments.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsEnvironments.TabIndex = 15
        Me.cmdShowRevisedNrsEnvironments.Text = "Show Revised"
        Me.cmdShowRevisedNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsEnvironments
        '
        Me.cmdViewCommentsNrsEnvironments.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsEnvironments.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsEnvironments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsEnvironments.Location = New System.Drawing.Point(131, 486)
        Me.cmdViewCommentsNrsEnvironments.Name = "cmdViewCommentsNrsEnvironments"
        Me.cmdViewCommentsNrsEnvironments.Size = New System.Drawing.Size(144, 25)
        Me.cmdViewCommentsNrsEnvironments.TabIndex = 14
        Me.cmdViewCommentsNrsEnvironments.Text = "View Environment Comments"
        Me.cmdViewCommentsNrsEnvironments.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsEnvironments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsEnvironments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsParentCares
        '
        Me.tabNrsParentCares.Controls.Add(Me.grpNrsParentCares)
        Me.tabNrsParentCares.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsParentCares.Name = "tabNrsParentCares"
        Me.tabNrsParentCares.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsParentCares.TabIndex = 11
        Me.tabNrsParentCares.Tag = "11"
        Me.tabNrsParentCares.Text = "Parent Interact 22:23"
        '
        'grpNrsParentCares
        '
        Me.grpNrsParentCares.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsParentCares.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsParentCares.Controls.Add(Me.lblNrsParentInteractionsComments)
        Me.grpNrsParentCares.Controls.Add(Me.txtCommentsNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdCancelNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdSaveNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdReviseNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdNewNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdShowRevisedNrsParentCares)
        Me.grpNrsParentCares.Controls.Add(Me.cmdViewCommentsNrsParentCares)
        Me.grpNrsParentCares.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsParentCares.Name = "grpNrsParentCares"
        Me.grpNrsParentCares.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsParentCares.TabIndex = 2
        Me.grpNrsParentCares.TabStop = False
        '
        'lblNrsParentInteractionsComments
        '
        Me.lblNrsParentInteractionsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsParentInteractionsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsParentInteractionsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsParentInteractionsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsParentInteractionsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsParentInteractionsComments.Location = New System.Drawing.Point(15, 433)
        Me.lblNrsParentInteractionsComments.Name = "lblNrsParentInteractionsComments"
        Me.lblNrsParentInteractionsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsParentInteractionsComments.TabIndex = 22
        Me.lblNrsParentInteractionsComments.Tag = Nothing
        Me.lblNrsParentInteractionsComments.Value = "Comments for:"
        Me.lblNrsParentInteractionsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsParentInteractionsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsParentCares
        '
        Me.txtCommentsNrsParentCares.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsParentCares.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsParentCares.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsParentCares.MaxLength = 2000
        Me.txtCommentsNrsParentCares.Name = "txtCommentsNrsParentCares"
        Me.txtCommentsNrsParentCares.ReadOnly = True
        Me.txtCommentsNrsParentCares.Size = New System.Drawing.Size(956, 22)
        Me.txtCommentsNrsParentCares.TabIndex = 21
        '
        'cmdCancelNrsParentCares
        '
        Me.cmdCancelNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsParentCares.AssociatedGrid = Nothing
        Me.cmdCancelNrsParentCares.Enabled = False
        Me.cmdCancelNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsParentCares.Location = New System.Drawing.Point(710, 486)
        Me.cmdCancelNrsParentCares.Name = "cmdCancelNrsParentCares"
        Me.cmdCancelNrsParentCares.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsParentCares.TabIndex = 19
        Me.cmdCancelNrsParentCares.Text = "Cancel"
        Me.cmdCancelNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdCancelNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsParentCares
        '
        Me.cmdSaveNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsParentCares.AssociatedGrid = Nothing
        Me.cmdSaveNrsParentCares.Enabled = False
        Me.cmdSaveNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsParentCares.Location = New System.Drawing.Point(621, 486)
        Me.cmdSaveNrsParentCares.Name = "cmdSaveNrsParentCares"
        Me.cmdSaveNrsParentCares.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsParentCares.TabIndex = 18
        Me.cmdSaveNrsParentCares.Text = "Save"
        Me.cmdSaveNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdSaveNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsParentCares
        '
        Me.cmdReviseNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsParentCares.AssociatedGrid = Nothing
        Me.cmdReviseNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsParentCares.Location = New System.Drawing.Point(532, 486)
        Me.cmdReviseNrsParentCares.Name = "cmdReviseNrsParentCares"
        Me.cmdReviseNrsParentCares.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsParentCares.TabIndex = 17
        Me.cmdReviseNrsParentCares.Text = "Revise"
        Me.cmdReviseNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdReviseNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsParentCares
        '
        Me.cmdNewNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsParentCares.AssociatedGrid = Nothing
        Me.cmdNewNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsParentCares.Location = New System.Drawing.Point(443, 486)
        Me.cmdNewNrsParentCares.Name = "cmdNewNrsParentCares"
        Me.cmdNewNrsParentCares.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsParentCares.TabIndex = 16
        Me.cmdNewNrsParentCares.Text = "New"
        Me.cmdNewNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdNewNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsParentCares
        '
        Me.cmdShowRevisedNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsParentCares.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsParentCares.Location = New System.Drawing.Point(281, 486)
        Me.cmdShowRevisedNrsParentCares.Name = "cmdShowRevisedNrsParentCares"
        Me.cmdShowRevisedNrsParentCares.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsParentCares.TabIndex = 15
        Me.cmdShowRevisedNrsParentCares.Text = "Show Revised"
        Me.cmdShowRevisedNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsParentCares
        '
        Me.cmdViewCommentsNrsParentCares.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsParentCares.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsParentCares.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsParentCares.Location = New System.Drawing.Point(131, 486)
        Me.cmdViewCommentsNrsParentCares.Name = "cmdViewCommentsNrsParentCares"
        Me.cmdViewCommentsNrsParentCares.Size = New System.Drawing.Size(144, 25)
        Me.cmdViewCommentsNrsParentCares.TabIndex = 14
        Me.cmdViewCommentsNrsParentCares.Text = "View Parent Interaction Comments"
        Me.cmdViewCommentsNrsParentCares.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsParentCares.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsParentCares.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'tabNrsABs
        '
        Me.tabNrsABs.Controls.Add(Me.grpNrsABs)
        Me.tabNrsABs.Location = New System.Drawing.Point(2, 40)
        Me.tabNrsABs.Name = "tabNrsABs"
        Me.tabNrsABs.Size = New System.Drawing.Size(989, 529)
        Me.tabNrsABs.TabIndex = 12
        Me.tabNrsABs.Tag = "12"
        Me.tabNrsABs.Text = "A&Bs"
        '
        'grpNrsABs
        '
        Me.grpNrsABs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpNrsABs.BackColor = System.Drawing.SystemColors.Control
        Me.grpNrsABs.Controls.Add(Me.grdDropDownFeedingMethod)
        Me.grpNrsABs.Controls.Add(Me.lblNrsABsComments)
        Me.grpNrsABs.Controls.Add(Me.txtCommentsNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdCancelNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdSaveNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdReviseNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdNewNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdShowRevisedNrsABs)
        Me.grpNrsABs.Controls.Add(Me.cmdViewCommentsNrsABs)
        Me.grpNrsABs.Location = New System.Drawing.Point(2, 3)
        Me.grpNrsABs.Name = "grpNrsABs"
        Me.grpNrsABs.Size = New System.Drawing.Size(985, 523)
        Me.grpNrsABs.TabIndex = 3
        Me.grpNrsABs.TabStop = False
        '
        'grdDropDownFeedingMethod
        '
        Me.grdDropDownFeedingMethod.AllowColMove = False
        Me.grdDropDownFeedingMethod.AllowColSelect = False
        Me.grdDropDownFeedingMethod.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.AllRows
        Me.grdDropDownFeedingMethod.AllowSort = False
        Me.grdDropDownFeedingMethod.AlternatingRows = False
        Me.grdDropDownFeedingMethod.CaptionStyle = Style1
        Me.grdDropDownFeedingMethod.ColumnCaptionHeight = 17
        Me.grdDropDownFeedingMethod.ColumnFooterHeight = 17
        Me.grdDropDownFeedingMethod.DisplayMember = "CodeDescription"
        Me.grdDropDownFeedingMethod.EmptyRows = True
        Me.grdDropDownFeedingMethod.EvenRowStyle = Style2
        Me.grdDropDownFeedingMethod.ExtendRightColumn = True
        Me.grdDropDownFeedingMethod.FetchRowStyles = False
        Me.grdDropDownFeedingMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDropDownFeedingMethod.FooterStyle = Style3
        Me.grdDropDownFeedingMethod.HeadingStyle = Style4
        Me.grdDropDownFeedingMethod.HighLightRowStyle = Style5
        Me.grdDropDownFeedingMethod.Images.Add(CType(resources.GetObject("grdDropDownFeedingMethod.Images"), System.Drawing.Image))
        Me.grdDropDownFeedingMethod.Location = New System.Drawing.Point(367, 245)
        Me.grdDropDownFeedingMethod.Name = "grdDropDownFeedingMethod"
        Me.grdDropDownFeedingMethod.OddRowStyle = Style6
        Me.grdDropDownFeedingMethod.RecordSelectorStyle = Style7
        Me.grdDropDownFeedingMethod.RowDivider.Color = System.Drawing.Color.DarkGray
        Me.grdDropDownFeedingMethod.RowDivider.Style = C1.Win.C1TrueDBGrid.LineStyleEnum.Single
        Me.grdDropDownFeedingMethod.RowSubDividerColor = System.Drawing.Color.DarkGray
        Me.grdDropDownFeedingMethod.ScrollTips = False
        Me.grdDropDownFeedingMethod.Size = New System.Drawing.Size(266, 184)
        Me.grdDropDownFeedingMethod.Style = Style8
        Me.grdDropDownFeedingMethod.TabIndex = 18
        Me.grdDropDownFeedingMethod.ValueMember = "Code"
        Me.grdDropDownFeedingMethod.Visible = False
        Me.grdDropDownFeedingMethod.PropBag = resources.GetString("grdDropDownFeedingMethod.PropBag")
        '
        'lblNrsABsComments
        '
        Me.lblNrsABsComments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblNrsABsComments.BackColor = System.Drawing.Color.Transparent
        Me.lblNrsABsComments.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblNrsABsComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNrsABsComments.ForeColor = System.Drawing.Color.Black
        Me.lblNrsABsComments.Location = New System.Drawing.Point(15, 433)
        Me.lblNrsABsComments.Name = "lblNrsABsComments"
        Me.lblNrsABsComments.Size = New System.Drawing.Size(137, 13)
        Me.lblNrsABsComments.TabIndex = 22
        Me.lblNrsABsComments.Tag = Nothing
        Me.lblNrsABsComments.Value = "Comments for:"
        Me.lblNrsABsComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.lblNrsABsComments.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtCommentsNrsABs
        '
        Me.txtCommentsNrsABs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCommentsNrsABs.BackColor = System.Drawing.Color.White
        Me.txtCommentsNrsABs.Location = New System.Drawing.Point(15, 449)
        Me.txtCommentsNrsABs.MaxLength = 2000
        Me.txtCommentsNrsABs.Name = "txtCommentsNrsABs"
        Me.txtCommentsNrsABs.ReadOnly = True
        Me.txtCommentsNrsABs.Size = New System.Drawing.Size(956, 22)
        Me.txtCommentsNrsABs.TabIndex = 21
        '
        'cmdCancelNrsABs
        '
        Me.cmdCancelNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelNrsABs.AssociatedGrid = Nothing
        Me.cmdCancelNrsABs.Enabled = False
        Me.cmdCancelNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelNrsABs.Location = New System.Drawing.Point(710, 486)
        Me.cmdCancelNrsABs.Name = "cmdCancelNrsABs"
        Me.cmdCancelNrsABs.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancelNrsABs.TabIndex = 19
        Me.cmdCancelNrsABs.Text = "Cancel"
        Me.cmdCancelNrsABs.UseVisualStyleBackColor = True
        Me.cmdCancelNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdCancelNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdSaveNrsABs
        '
        Me.cmdSaveNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdSaveNrsABs.AssociatedGrid = Nothing
        Me.cmdSaveNrsABs.Enabled = False
        Me.cmdSaveNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveNrsABs.Location = New System.Drawing.Point(621, 486)
        Me.cmdSaveNrsABs.Name = "cmdSaveNrsABs"
        Me.cmdSaveNrsABs.Size = New System.Drawing.Size(81, 25)
        Me.cmdSaveNrsABs.TabIndex = 18
        Me.cmdSaveNrsABs.Text = "Save"
        Me.cmdSaveNrsABs.UseVisualStyleBackColor = True
        Me.cmdSaveNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdSaveNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReviseNrsABs
        '
        Me.cmdReviseNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReviseNrsABs.AssociatedGrid = Nothing
        Me.cmdReviseNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReviseNrsABs.Location = New System.Drawing.Point(532, 486)
        Me.cmdReviseNrsABs.Name = "cmdReviseNrsABs"
        Me.cmdReviseNrsABs.Size = New System.Drawing.Size(81, 25)
        Me.cmdReviseNrsABs.TabIndex = 17
        Me.cmdReviseNrsABs.Text = "Revise"
        Me.cmdReviseNrsABs.UseVisualStyleBackColor = True
        Me.cmdReviseNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReviseNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNewNrsABs
        '
        Me.cmdNewNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdNewNrsABs.AssociatedGrid = Nothing
        Me.cmdNewNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewNrsABs.Location = New System.Drawing.Point(443, 486)
        Me.cmdNewNrsABs.Name = "cmdNewNrsABs"
        Me.cmdNewNrsABs.Size = New System.Drawing.Size(81, 25)
        Me.cmdNewNrsABs.TabIndex = 16
        Me.cmdNewNrsABs.Text = "New"
        Me.cmdNewNrsABs.UseVisualStyleBackColor = True
        Me.cmdNewNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNewNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdShowRevisedNrsABs
        '
        Me.cmdShowRevisedNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdShowRevisedNrsABs.AssociatedGrid = Nothing
        Me.cmdShowRevisedNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowRevisedNrsABs.Location = New System.Drawing.Point(281, 486)
        Me.cmdShowRevisedNrsABs.Name = "cmdShowRevisedNrsABs"
        Me.cmdShowRevisedNrsABs.Size = New System.Drawing.Size(99, 25)
        Me.cmdShowRevisedNrsABs.TabIndex = 15
        Me.cmdShowRevisedNrsABs.Text = "Show Revised"
        Me.cmdShowRevisedNrsABs.UseVisualStyleBackColor = True
        Me.cmdShowRevisedNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdShowRevisedNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdViewCommentsNrsABs
        '
        Me.cmdViewCommentsNrsABs.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdViewCommentsNrsABs.AssociatedGrid = Nothing
        Me.cmdViewCommentsNrsABs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewCommentsNrsABs.Location = New System.Drawing.Point(131, 486)
        Me.cmdViewCommentsNrsABs.Name = "cmdViewCommentsNrsABs"
        Me.cmdViewCommentsNrsABs.Size = New System.Drawing.Size(144, 25)
        Me.cmdViewCommentsNrsABs.TabIndex = 14
        Me.cmdViewCommentsNrsABs.Text = "View A && B Comments"
        Me.cmdViewCommentsNrsABs.UseVisualStyleBackColor = True
        Me.cmdViewCommentsNrsABs.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdViewCommentsNrsABs.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'hoverBar
        '
        Me.hoverBar.AccessibleName = "Tool Bar"
        Me.hoverBar.CommandHolder = Me.C1CommandHolder1
        Me.hoverBar.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink4, Me.C1CommandLink1})
        Me.hoverBar.Location = New System.Drawing.Point(823, 615)
        Me.hoverBar.Name = "hoverBar"
        Me.hoverBar.Size = New System.Drawing.Size(50, 26)
        Me.hoverBar.Text = "C1ToolBar1"
        Me.hoverBar.Visible = False
        Me.hoverBar.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.hoverBar.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.cmdhoverbarSave)
        Me.C1CommandHolder1.Commands.Add(Me.cmdhoverbarClearAll)
        Me.C1CommandHolder1.Commands.Add(Me.cmdHBarSave)
        Me.C1CommandHolder1.Commands.Add(Me.cmdHBarCut)
        Me.C1CommandHolder1.Owner = Me
        Me.C1CommandHolder1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'cmdhoverbarSave
        '
        Me.cmdhoverbarSave.Name = "cmdhoverbarSave"
        Me.cmdhoverbarSave.ShortcutText = ""
        Me.cmdhoverbarSave.Text = "&Save"
        '
        'cmdhoverbarClearAll
        '
        Me.cmdhoverbarClearAll.Name = "cmdhoverbarClearAll"
        Me.cmdhoverbarClearAll.ShortcutText = ""
        Me.cmdhoverbarClearAll.Text = "&Clear Row"
        '
        'cmdHBarSave
        '
        Me.cmdHBarSave.Image = CType(resources.GetObject("cmdHBarSave.Image"), System.Drawing.Image)
        Me.cmdHBarSave.Name = "cmdHBarSave"
        Me.cmdHBarSave.ShortcutText = ""
        Me.cmdHBarSave.Text = "&Save"
        Me.cmdHBarSave.Visible = False
        '
        'cmdHBarCut
        '
        Me.cmdHBarCut.Image = CType(resources.GetObject("cmdHBarCut.Image"), System.Drawing.Image)
        Me.cmdHBarCut.Name = "cmdHBarCut"
        Me.cmdHBarCut.ShortcutText = ""
        Me.cmdHBarCut.Text = "Clear All"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.cmdHBarSave
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.cmdHBarCut
        Me.C1CommandLink1.SortOrder = 1
        '
        'C1StatusBar1
        '
        Me.C1StatusBar1.LeftPaneItems.Add(Me.fsDatePicker)
        Me.C1StatusBar1.LeftPaneItems.Add(Me.RibbonMenu1)
        Me.C1StatusBar1.Location = New System.Drawing.Point(0, 652)
        Me.C1StatusBar1.Name = "C1StatusBar1"
        Me.C1StatusBar1.RightPaneItems.Add(Me.lblCurrentZoom)
        Me.C1StatusBar1.RightPaneItems.Add(Me.zoomBar)
        Me.C1StatusBar1.Size = New System.Drawing.Size(1000, 22)
        Me.C1StatusBar1.VisualStyle = C1.Win.C1Ribbon.VisualStyle.Office2010Black
        '
        'fsDatePicker
        '
        Me.fsDatePicker.Format = "M/d/yy"
        Me.fsDatePicker.Label = "Jump to Date:"
        Me.fsDatePicker.Name = "fsDatePicker"
        Me.fsDatePicker.TextAreaWidth = 50
        Me.fsDatePicker.Value = New Date(2015, 2, 13, 0, 0, 0, 0)
        '
        'RibbonMenu1
        '
        Me.RibbonMenu1.Name = "RibbonMenu1"
        Me.RibbonMenu1.Text = "Quick Links"
        '
        'lblCurrentZoom
        '
        Me.lblCurrentZoom.Name = "lblCurrentZoom"
        Me.lblCurrentZoom.Text = "100%"
        '
        'zoomBar
        '
        Me.zoomBar.ButtonPressDelay = 100
        Me.zoomBar.ButtonPressInterval = 250
        Me.zoomBar.Description = "Zoom"
        Me.zoomBar.Maximum = 200
        Me.zoomBar.Minimum = 100
        Me.zoomBar.Name = "zoomBar"
        Me.zoomBar.Value = 100
        Me.zoomBar.Width = 150
        '
        'tip
        '
        Me.tip.Font = New System.Drawing.Font("Tahoma", 8.0!)
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(561, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 24)
        Me.Label2.TabIndex = 13
        Me.Label2.Tag = Nothing
        Me.Label2.Value = "Timeframe: 03/12/14 06:30 to 03/13/14 06:29"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(281, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 24)
        Me.Label1.TabIndex = 12
        Me.Label1.Tag = Nothing
        Me.Label1.Value = "MRN: 12345678901234567"
        '
        'lblTimeframe
        '
        Me.lblTimeframe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblTimeframe.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeframe.ForeColor = System.Drawing.Color.Firebrick
        Me.lblTimeframe.Location = New System.Drawing.Point(664, 9)
        Me.lblTimeframe.Name = "lblTimeframe"
        Me.lblTimeframe.Size = New System.Drawing.Size(312, 24)
        Me.lblTimeframe.TabIndex = 11
        Me.lblTimeframe.Tag = Nothing
        Me.lblTimeframe.Value = "24 Hours Start on 08/11/14 at 06:30"
        '
        'lblMRN
        '
        Me.lblMRN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMRN.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMRN.ForeColor = System.Drawing.Color.Firebrick
        Me.lblMRN.Location = New System.Drawing.Point(341, 9)
        Me.lblMRN.Name = "lblMRN"
        Me.lblMRN.Size = New System.Drawing.Size(206, 24)
        Me.lblMRN.TabIndex = 10
        Me.lblMRN.Tag = Nothing
        Me.lblMRN.Value = "12345678901234567"
        '
        'lblPatientName
        '
        Me.lblPatientName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblPatientName.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatientName.Location = New System.Drawing.Point(13, 9)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(280, 24)
        Me.lblPatientName.TabIndex = 9
        Me.lblPatientName.Tag = Nothing
        Me.lblPatientName.Value = "Smith, Baby Girl"
        '
        'cmdPreviousDay
        '
        Me.cmdPreviousDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdPreviousDay.AssociatedGrid = Nothing
        Me.cmdPreviousDay.Location = New System.Drawing.Point(18, 615)
        Me.cmdPreviousDay.Name = "cmdPreviousDay"
        Me.cmdPreviousDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdPreviousDay.TabIndex = 8
        Me.cmdPreviousDay.Text = "<<< Previous Day"
        Me.cmdPreviousDay.UseVisualStyleBackColor = True
        Me.cmdPreviousDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdPreviousDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdNextDay
        '
        Me.cmdNextDay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNextDay.AssociatedGrid = Nothing
        Me.cmdNextDay.Location = New System.Drawing.Point(867, 615)
        Me.cmdNextDay.Name = "cmdNextDay"
        Me.cmdNextDay.Size = New System.Drawing.Size(107, 23)
        Me.cmdNextDay.TabIndex = 7
        Me.cmdNextDay.Text = "Next Day >>>"
        Me.cmdNextDay.UseVisualStyleBackColor = True
        Me.cmdNextDay.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdNextDay.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdHelp
        '
        Me.cmdHelp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdHelp.AssociatedGrid = Nothing
        Me.cmdHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelp.Location = New System.Drawing.Point(769, 615)
        Me.cmdHelp.Name = "cmdHelp"
        Me.cmdHelp.Size = New System.Drawing.Size(28, 23)
        Me.cmdHelp.TabIndex = 6
        Me.cmdHelp.Text = "?"
        Me.cmdHelp.UseVisualStyleBackColor = True
        Me.cmdHelp.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdHelp.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdReferences
        '
        Me.cmdReferences.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdReferences.AssociatedGrid = Nothing
        Me.cmdReferences.Location = New System.Drawing.Point(680, 615)
        Me.cmdReferences.Name = "cmdReferences"
        Me.cmdReferences.Size = New System.Drawing.Size(83, 23)
        Me.cmdReferences.TabIndex = 5
        Me.cmdReferences.Text = "References"
        Me.cmdReferences.UseVisualStyleBackColor = True
        Me.cmdReferences.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdReferences.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdInterface
        '
        Me.cmdInterface.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdInterface.AssociatedGrid = Nothing
        Me.cmdInterface.Location = New System.Drawing.Point(227, 615)
        Me.cmdInterface.Name = "cmdInterface"
        Me.cmdInterface.Size = New System.Drawing.Size(83, 23)
        Me.cmdInterface.TabIndex = 4
        Me.cmdInterface.Text = "Interface"
        Me.cmdInterface.UseVisualStyleBackColor = True
        Me.cmdInterface.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdInterface.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdPrint
        '
        Me.cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdPrint.AssociatedGrid = Nothing
    End Sub
End Class
End Namespace
