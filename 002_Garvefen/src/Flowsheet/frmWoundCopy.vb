' Builds a dialog that copies a wound/line care entry to another nursing-care time. The
' constructor lays out one label and one editor for each column of the grid definition's non-Fixed
' splits, and registers each editor with an NNM control manager under its database column name. It
' then gives the proposed wound to that manager. BuildPanel reads currentWoundEntry, so that field
' must be set before the panel is built. Save asks the manager for the screen values and closes
' with OK, Skip closes with Cancel, and the X button only shows a message that points to those two
' buttons.
Namespace Flowsheet
Public Class frmWoundCopy

#Region "Member variables & Access Methods"

    'CONTROL HEIGHT used to set the height properties of labels and default width for fields
    'where ever size of that field is not dependent on user input
    Private Property CONTROL_HEIGHT As Integer = 21
    ''' <summary>
    ''' Used only for the numeric text box, while labels and most other editors take CONTROL_HEIGHT
    ''' or a literal 18.
    ''' </summary>
    Private Property CONTROL_HEIGHT_NUMERIC As Integer = 18

    ''' <summary>
    ''' An instance of the NNM Control Manager - holds all of the controls for the child entities
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Private Property woundCtlMgr As NNM.NNMCtlManager

    'the current wound being copied
    Private Property currentWoundEntry As mdlFlowsheetWounds

#End Region

    ''' <summary>
    ''' Constructor to build up the form information for the parent wound entry
    ''' </summary>
    ''' <param name="woundsDef"></param>
    ''' <param name="proposedWound">NOTE: passing by reference therefore intent is to modify contents of the proposed
    ''' wound/line care that is passed into this function</param>
    ''' <param name="currentNursingCare">Current nursing care value - this form does not edit
    ''' nursing cares - it just copies w/l care information to another date/time - but uses these
    ''' values for messaging - tells the user for which time the values are being copied to</param>
    ''' <remarks>This screen does not allow for add of new events.</remarks>
    Public Sub New(ByVal woundsDef As mdlGridDefinition, ByRef proposedWound As mdlFlowsheetWounds, currentNursingCare As mdlFlowsheetNursingCares)

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' This must come before BuildPanel, because the multi-select and checklist editors copy
        ' currentWoundEntry.Infant while they are being built.
        Me.currentWoundEntry = proposedWound
        Me.woundCtlMgr = New NNM.NNMCtlManager(Me)
        ' Each editor built here is registered with the manager as a strategy, in the same order
        ' as it appears on screen.
        Me.BuildPanel(woundsDef, Me.woundCtlMgr)

        'NOTE: that the proposedWound is filled in with the results of the user's changes when this call returns
        Me.woundCtlMgr.Entity = proposedWound

		' The header shows the target nursing care's "DataTime" field, not a time taken from the
		' wound being copied.
		Me.lblHeader.Text = "Edit Wound/Line Care for " & currentNursingCare.FieldDate("DataTime").ToStrISOTimeFmt
    End Sub
	''' <summary>
	''' Rebuilds pnlWoundDetails from scratch. For every column it adds a right-aligned label and
	''' then exactly one control, so labels and editors alternate in the panel's cell order. A
	''' column type with no editor still gets a placeholder, which keeps that alternation intact.
	''' </summary>
	Private Sub BuildPanel(ByVal woundsDef As mdlGridDefinition, ctlMgr As NNM.NNMCtlManager)
		With Me.pnlWoundDetails
			Dim parentPanel As Panel = CType(.Parent, Panel)
			' This call and the one after ResumeLayout send the same message number to the parent
			' panel's handle, first with zero and then with -1, so together they bracket the whole
			' rebuild.
			Call NNM.modControlsMisc.SendMessage(parentPanel.Handle, 11, IntPtr.Zero, Nothing)
			.Visible = False

			' Clearing the controls and styles lets the method run again without leaving rows from
			' an earlier build behind.
			.Controls.Clear()
			.RowStyles.Clear()
			.ColumnStyles.Clear()

			.BackColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(241, Byte), Integer))

			.AutoScroll = False
			.AutoSize = True
			' The panel grows by adding rows, so each label and editor pair flows into the next
			' free cells instead of overflowing.
			.GrowStyle = TableLayoutPanelGrowStyle.AddRows
			.Dock = DockStyle.None

			.SuspendLayout()
			Dim commentsAdded As Boolean = False
			For Each gridSplit As mdlGridSplitDefinition In woundsDef.Splits
				' Fixed splits are skipped completely, so none of their columns gets a label or an
				' editor.
				If Not gridSplit.FieldBool("Fixed") Then
					Dim gridColumnsToProcess As isoCollection(Of mdlGridColumnDefinition) = gridSplit.ColumnsAsIsoCollection()
					' Editors appear in ascending SortOrder within each split, whatever order the
					' split stores its columns in.
					gridColumnsToProcess.Sort = "SortOrder"
					For Each gridColumn As mdlGridColumnDefinition In gridColumnsToProcess
						Dim colDescr As mdlColumnDescriptions = gridColumn.DBColDef
						Dim colName As String = colDescr.FieldStr("NNMColumnName")
						Dim secondTableName As String = colDescr.FieldStr("NNMTableName")
						Dim curCol As mdlGridColumnDefinition = gridColumn


						Dim lblCol As New ISOLabel
						lblCol.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
						lblCol.Height = CONTROL_HEIGHT
						lblCol.Dock = DockStyle.Fill
						lblCol.Padding = New Padding(15, 0, 0, 0)
						lblCol.AutoSize = True
						lblCol.TextAlign = ContentAlignment.MiddleRight
						lblCol.BackColor = System.Drawing.Color.Transparent
						lblCol.ForeColor = System.Drawing.Color.Black
						lblCol.Text = colDescr.FieldStr("PrintLabel") & ":"
						.Controls.Add(lblCol)
						lblCol.EndInit()
						' One auto-sized row style is added per column, at the point where its
						' label is added.
						.RowStyles.Add(New RowStyle(SizeType.AutoSize))

						' The description's integer "Type" is read as a GridColumnType. Values
						' that match no listed case fall through to the plain text box.
						Dim gridColumnType As modFlowsheetEnums.GridColumnType = colDescr.FieldInt("Type")

						Select Case gridColumnType


							Case modFlowsheetEnums.GridColumnType.Boolean

								Dim x As New ISOCheckbox()
								x.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								x.BackColor = System.Drawing.Color.Transparent
								x.BorderColor = System.Drawing.Color.Transparent
								x.BorderStyle = BorderStyle.None
								x.CheckAlign = ContentAlignment.MiddleLeft
								x.ForeColor = System.Drawing.Color.Black
								x.Height = CONTROL_HEIGHT
								x.Anchor = AnchorStyles.Left

								.Controls.Add(x)

								' Every editor is bound by colName, the description's
								' "NNMColumnName" field, which is the key the manager uses to
								' match the control to the entity's field.
								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyCheckBox(colName, x))


							Case modFlowsheetEnums.GridColumnType.SingleSelectList

								Dim combo As New NNM.ISOComboBox
								combo.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								combo.Height = CONTROL_HEIGHT
								combo.Anchor = AnchorStyles.Left
								combo.BackColor = System.Drawing.Color.White
								combo.BorderStyle = BorderStyle.FixedSingle
								combo.Cursor = Cursors.Arrow
								' The DropDownList style limits the user to choosing from the list
								' and blocks free text.
								combo.DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList
								.Controls.Add(combo)
								combo.EndInit()

								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyComboBoxFlowsheet(colName, combo))


							Case modFlowsheetEnums.GridColumnType.MultiSelectList
								Dim x As New ISOMultiSelectBox()
								x.Infant = currentWoundEntry.Infant
								.Controls.Add(x)
								' The multi-select and checklist strategies also receive the
								' column definition, while the other strategies get only the
								' column name and the control.
								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyMultiSelect(colName, x, gridColumn))

							Case modFlowsheetEnums.GridColumnType.Special

								Select Case colDescr.SpecialType
									Case modFlowsheetEnums.GridSpecialColumnType.Checklist
										Dim x As New ISOChecklistGeneralTask
										x.Infant = currentWoundEntry.Infant
										.Controls.Add(x)
										ctlMgr.AddCtlStrategy(New NNM.CtlStrategyChecklistGeneralTask(colName, x, gridColumn))
									Case Else
										' An empty placeholder keeps the label paired with one cell.
										.Controls.Add(New Label())
								End Select

							Case modFlowsheetEnums.GridColumnType.Number
								Dim x As New NNM.ISONumericTextBox()
								x.Height = CONTROL_HEIGHT_NUMERIC
								x.Anchor = AnchorStyles.Left
								x.BackColor = System.Drawing.Color.White
								x.BorderStyle = BorderStyle.FixedSingle
								' Numeric editors have a fixed width of 95 whatever their value
								' range.
								x.Width = 95
								.Controls.Add(x)
								x.EndInit()

								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyNumericTextBox(colName, x))

							Case modFlowsheetEnums.GridColumnType.Date
								Dim x As New NNM.ISODateEdit()
								x.AllowSpinLoop = False
								x.BackColor = System.Drawing.Color.White
								x.BorderStyle = BorderStyle.FixedSingle
								' The calendar uses US culture to match the month/day/year formats
								' set below.
								x.Calendar.CurrentCulture = New System.Globalization.CultureInfo("en-US")
								x.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
								x.Calendar.ShowClearButton = False
								x.Calendar.ShowTodayButton = False
								x.Calendar.ShowTodayCircle = False
								x.Calendar.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								x.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								x.CustomFormat = "MM/dd/yy"
								x.DateTimeInput = False
								x.DisplayFormat.CustomFormat = "MM/dd/yy"
								x.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
								x.DisplayFormat.Inherit = CType(208, C1.Win.C1Input.FormatInfoInheritFlags)
								x.DisplayFormat.NullText = "__/__/__"
								x.EditFormat.CustomFormat = "MM/dd/yy"
								x.EditFormat.EmptyAsNull = False
								x.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
								x.EditFormat.Inherit = CType(192, C1.Win.C1Input.FormatInfoInheritFlags)
								x.EditFormat.NullText = "__/__/__"
								' The custom placeholders further narrow this mask. The first
								' month digit accepts only 0 or 1 and the first day digit only 0
								' to 3, so "13/45/20" cannot be typed.
								x.EditMask = "m#/d#/##"
								x.EmptyAsNull = True
								x.ErrorInfo.CanLoseFocus = True
								x.ErrorInfo.ErrorAction = CType(1, C1.Win.C1Input.ErrorActionEnum)
								x.ErrorInfo.ShowErrorMessage = False
								x.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
								x.ImagePadding = New System.Windows.Forms.Padding(0)
								x.MaskInfo.CustomPlaceholders.AddRange(New C1.Win.C1Input.CustomPlaceholder() {New C1.Win.C1Input.CustomPlaceholder("d"c, True, "0123", False, False), New C1.Win.C1Input.CustomPlaceholder("m"c, True, "01", False, False)})
								x.MaskInfo.Inherit = CType(16, C1.Win.C1Input.MaskInfoInheritFlags)
								x.NullText = "__/__/__"
								x.ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
								' Dates are validated against the 1900-01-01 to 2100-12-31
								' interval after they are entered.
								x.PostValidation.Intervals.AddRange(New C1.Win.C1Input.ValueInterval() {New C1.Win.C1Input.ValueInterval(CType(New Date(1900, 1, 1, 0, 0, 0, 0), Object), CType(New Date(2100, 12, 31, 0, 0, 0, 0), Object), True, True)})
								x.Size = New System.Drawing.Size(92, 18)
								x.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								.Controls.Add(x)
								x.EndInit()

								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyDate(colName, x))

							Case Else '(all other types)

								Dim x As New ISOTextBox()
								x.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
								x.Height = 18
								x.Anchor = AnchorStyles.Left
								x.BackColor = System.Drawing.Color.White
								x.BorderStyle = BorderStyle.FixedSingle
								' A MaxTextLength of 0 leaves MaxLength and width at their
								' defaults. For example, with 50 on a panel 400 wide, MaxLength
								' becomes 50 and the width is estimated within 360.
								If colDescr.FieldInt("MaxTextLength") <> 0 Then
									x.MaxLength = colDescr.FieldInt("MaxTextLength")
									NNM.modControlsMisc.TextBoxWidthEstimate(x, CInt(.Width * 0.9))
								End If

								' This check runs after the width estimate, so a column named
								' "Comments" always ends up 200 wide and 100 high as a multiline
								' box.
								If colName = "Comments" Then
									x.Width = 200
									x.Multiline = True
									x.Height = 100
								End If
								.Controls.Add(x)
								x.EndInit()

								ctlMgr.AddCtlStrategy(New NNM.CtlStrategyTextBox(colName, x))

						End Select

					Next

					' This row is added once, after the first non-Fixed split, and binds to the
					' "LongComments" field.
					If Not commentsAdded Then
					' This label and box pair comes after all the editors of the first non-Fixed
					' split.
					Dim lblColComments As New ISOLabel
					lblColComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
					lblColComments.Height = CONTROL_HEIGHT
					lblColComments.Dock = DockStyle.Fill
					lblColComments.Padding = New Padding(15, 0, 0, 0)
					lblColComments.AutoSize = True
					lblColComments.TextAlign = ContentAlignment.MiddleRight
					lblColComments.BackColor = System.Drawing.Color.Transparent
					lblColComments.ForeColor = System.Drawing.Color.Black
					lblColComments.Text = "Comments: "
					.Controls.Add(lblColComments)
					lblColComments.EndInit()
					.RowStyles.Add(New RowStyle(SizeType.AutoSize))

					Dim txtColComments As New ISOTextBox
					txtColComments.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
					txtColComments.Height = 18
					txtColComments.Anchor = AnchorStyles.Left
					txtColComments.BackColor = System.Drawing.Color.White
					txtColComments.BorderStyle = BorderStyle.FixedSingle
					txtColComments.Width = 200
					' The long comments box is single-line but accepts up to 2000 characters.
					txtColComments.MaxLength = 2000
					.Controls.Add(txtColComments)
					txtColComments.EndInit()
					ctlMgr.AddCtlStrategy(New NNM.CtlStrategyTextBox("LongComments", txtColComments))
					commentsAdded = True
					End If
				End If
			Next
			' Sets every column style present in the panel to size to its content.
			For Each col As ColumnStyle In .ColumnStyles
				col.SizeType = SizeType.AutoSize
			Next
			' Resuming layout once, after every control is added, lets the panel be laid out as a
			' whole.
			.ResumeLayout()

			Call NNM.modControlsMisc.SendMessage(parentPanel.Handle, 11, CType(-1, IntPtr), Nothing)
			.Visible = True
		End With
	End Sub

    Private Sub CmdSave_Click(sender As Object, e As EventArgs) Handles CmdSave.Click
        ' The screen values are collected from the registered strategies before the dialog closes
        ' with OK. Skip never makes this call.
        Call Me.woundCtlMgr.GetScreenValues()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CmdSkip_Click(sender As Object, e As EventArgs) Handles CmdSkip.Click
        ' Cancel tells the caller not to use the copy for this time.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This overrides the base form's handler for the window's X button. It only shows a message,
    ''' so the user has to choose Save or Skip to leave.
    ''' </summary>
    Public Overrides Sub GiveXButtonErrorMessage()
        modMsgBox.MsgBox("Please use the 'Save' or 'Skip' button to leave this screen.", MsgBoxStyle.OkOnly, "Status Message")
    End Sub
End Class
End Namespace
