' Event handlers for a flowsheet grid built on the C1 TrueDBGrid: they check and tidy cell edits
' before they are committed, filter keystrokes by column type, stop row changes during editing,
' colour and format cells for display, and send button clicks to the list, score tree and
' checklist handlers. Most handlers branch on the column definition's DBColDef.Type, and on
' SpecialType for Special columns. Single-select columns hold the shown code in the visible column
' and its code ID in a matching "Internal" plus field-name column. BeforeColUpdate, KeyDown and
' KeyPress keep those two columns in step. A rejected edit writes e.OldValue back into the display
' column and sets e.Cancel.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet.modFlowsheetEnums
Imports Garvefen.Flowsheet.FlowsheetFunctions

Namespace Flowsheet
Partial Public Class FlowsheetGrid
    Inherits ISOGrid

#Region "Private Events"


    ''' <summary>
    ''' Runs before an edited cell value is committed. Depending on the column type it either
    ''' rewrites the value in place (canonical code, truncated text, formatted number) or rejects it
    ''' by restoring e.OldValue and cancelling.
    ''' </summary>
    Private Sub FlowsheetGrid_BeforeColUpdate(sender As Object, ByVal e As BeforeColUpdateEventArgs) Handles Me.BeforeColUpdate
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim coldef As mdlGridColumnDefinition = e.Column.Definition
        Dim _activeCodeID As String
        Dim _activeCode As String

        Select Case coldef.DBColDef.Type
            Case GridColumnType.SingleSelectList
                Dim DR As System.Data.DataRowView
                ' A non-empty single-select value must match a known entry. A blank value is
                ' accepted, and the code ID is cleared in the Else branch below.
                If grid.CurrentColumn.Value.ToString <> "" Then
                    Select Case grid.CurrentColumn.DataField
                        Case "MethodID" 'find it in the drop down combo grid source
                            ' MethodID is checked against the feeding method drop-down's DataView
                            ' by comparing IDs as strings, not against nursing codes. If nothing
                            ' matches, the loop ends and control falls through to the
                            ' restore-and-cancel step after the Select.
                            For Each DR In CType(ParentFlowsheetForm.grdDropDownFeedingMethod.DataSource, DataView) 'its a dataview
                                If DR("FeedingMethodID").ToString = grid.CurrentColumn.Value.ToString Then
                                    Exit Sub
                                End If
                            Next
                        Case Else
                            'the code is obsolete, but it may be the latest code registering a change of obsolete status.  Thus
                            'we should change the codeid reference to the latest as well as changing the displayed value
                            _activeCodeID = ""
                            _activeCode = ""
                            ' Codes are compared without regard to case. If the matching row's ID
                            ' equals the one already in the Internal column, the cell gets the
                            ' code's stored spelling, so a typed "abc" becomes "ABC". Otherwise a
                            ' matching row flagged Active is remembered. If several rows qualify,
                            ' the last one in the view wins.
                            For Each DR In CType(dropDownGrid.DataSource, DataView)
                                If DR("Code").ToString.ToLower = grid.CurrentColumn.Value.ToString.ToLower Then
                                    If DbStr(grid.Data(grid.Row)("Internal" & grid.CurrentColumn.DataField)) = DbStr(DR("NursingFlowsheetCodeID")) Then

                                        'everything is good
                                        grid.CurrentColumn.Value = DR("Code").ToString
                                        Exit Sub
                                    Else
                                        'there is a different code that we know about.  If this is the active status for it, record.
                                        If DbBool(DR("Active")) Then
                                            _activeCodeID = DbStr(DR("NursingFlowsheetCodeID"))
                                            _activeCode = DbStr(DR("code"))
                                        End If
                                    End If
                                End If
                            Next
                            'if we got here, that means tha the value we have is not one of the current codes.  If we can update it, do so,
                            'otherwise, invalidate
                            If _activeCodeID <> "" Then
                                'we have a good new value
                                grid.Data(grid.Row)("Internal" & grid.CurrentColumn.DataField) = _activeCodeID
                                ' The Internal ID column and the shown code are both switched to
                                ' the active code, so the pair stays consistent.
                                grid.CurrentColumn.Value = _activeCode
                                Exit Sub
                            End If
                    End Select
                    ' Reached when MethodID has no match, or when no code matched and no active
                    ' replacement was found. The old value is put back and the update is
                    ' cancelled.
                    Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                    e.Cancel = True
                Else
                    ' For a blank entry, MethodID is left alone. Any other single-select column
                    ' gets DBNull in its Internal ID column, so an empty code never keeps a stale
                    ' ID.
                    Select Case grid.CurrentColumn.DataField
                        Case "MethodID"
                        Case Else
                            grid.Data(grid.Row)("Internal" & grid.CurrentColumn.DataField) = DBNull.Value
                    End Select
                End If

            Case GridColumnType.Text
                ' Text longer than MaxTextLength is cut to that length. With MaxTextLength 10, a
                ' 12-character entry keeps its first 10 characters. A value of exactly 10 is
                ' reassigned unchanged.
                If grid.CurrentColumn.Value.ToString.Length >= e.Column.Definition.DBColDef.FieldInt("MaxTextLength") Then
                    grid.CurrentColumn.Value = grid.CurrentColumn.Value.ToString.Substring(0, e.Column.Definition.DBColDef.FieldInt("MaxTextLength"))
                End If

                'some special input handling
                If grid.CurrentColumn.Value.ToString.Contains(vbCr) OrElse grid.CurrentColumn.Value.ToString.Contains(vbLf) Then
                    ' CR and LF are each replaced by a space, so a CRLF pair becomes two spaces
                    ' and the text stays on one line.
                    grid.CurrentColumn.Value = grid.CurrentColumn.Value.ToString.Replace(vbCr, " ")
                    grid.CurrentColumn.Value = grid.CurrentColumn.Value.ToString.Replace(vbLf, " ")
                End If

            Case GridColumnType.Date
                ' An entry that IsDate rejects is reported, then the old value is restored and the
                ' edit is cancelled.
                If Not IsDate(grid.CurrentColumn.Value) Then
                    MsgBox("The date is invalid.", vbOKCancel, "Invalid Date")
                    Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                    e.Cancel = True
                End If

            Case GridColumnType.Time
                Dim strTime As String

                ' A blank time is accepted as it is, and TryToFixTime is never called on it.
                If grid.CurrentColumn.Value.ToString = "" Then Exit Sub 'cannot chage missing value.

                ' TryToFixTime is given the cell value before validation, so the IsDate test below
                ' sees whatever it left in the cell.
                TryToFixTime(grid.CurrentColumn.Value)

                If Not IsDate(grid.CurrentColumn.Value) Then
                    ' The rejected text is captured before the old value is written back, so the
                    ' message quotes what was typed.
                    strTime = grid.CurrentColumn.Value.ToString

                    Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                    MsgBox("The value you entered is not a valid time (" & strTime & ").  Entry must be a valid time in the format hh:mm.  Midnight is 00:00 and 11:59pm is 23:59.", vbOKOnly, "Time Required")
                    e.Cancel = True
                    Exit Sub
                End If


            Case GridColumnType.Number
                Dim _tableName As String
                Dim _columnName As String
                Dim strformat As String
                Dim md As NNM.ValueRangeEnum

                ' Monitor lock check. When the config item is on, the entry has monitor audit data
                ' and the value has changed, a field whose audit point carries the same revision
                ' number as the entry's current Revision is rejected. With Modelset present, the
                ' check uses Modelset.CurrentEntry. Cancel is set here without leaving the
                ' handler, so the numeric and range checks below still run.
                If Modelset IsNot Nothing Then
                    If CBool(NNM.NNMConfig.NNMConfigItem("GarvefenMonitorsLockColumnsFromMonitor")) AndAlso Modelset IsNot Nothing AndAlso Modelset.CurrentEntry.HasMonitorAuditData AndAlso e.OldValue.ToString <> grid.CurrentColumn.Value.ToString Then
                        Dim _mtd As MonitorTransferData.MonitorTransferDataPoint = Modelset.CurrentEntry.GetMonitorAuditDataForField(coldef.DBTableName, coldef.DBColumnname)
                        If _mtd IsNot Nothing Then
                            If _mtd.RevisionNum = Modelset.CurrentEntry.FieldInt("Revision") Then
                                Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                                MsgBox("This value is from the monitors interface and cannot be changed.", vbOKOnly, "Error")
                                e.Cancel = True
                            End If
                        End If
                    End If
                Else
                    ' Without a Modelset, the model is looked up in the parent event form's
                    ' current model collection by the column's table name.
                    Dim mset As mdlFlowsheet = ParentEventFlowsheetForm.modelMgr.CurrentModelCollection.Item(coldef.DBTableName)
                    If CBool(NNM.NNMConfig.NNMConfigItem("GarvefenMonitorsLockColumnsFromMonitor")) AndAlso mset.HasMonitorAuditData AndAlso e.OldValue.ToString <> grid.CurrentColumn.Value.ToString Then
                        Dim _mtd As MonitorTransferData.MonitorTransferDataPoint = mset.GetMonitorAuditDataForField(coldef.DBTableName, coldef.DBColumnname)
                        If _mtd IsNot Nothing Then
                            If _mtd.RevisionNum = mset.FieldInt("Revision") Then
                                Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                                MsgBox("This value is from the monitors interface and cannot be changed.", vbOKOnly, "Error")
                                e.Cancel = True
                            End If
                        End If
                    End If
                End If

                ' Non-numeric text is rejected and the handler exits before any range check or
                ' CDbl conversion.
                If grid.CurrentColumn.Value.ToString <> "" Then
                    If Not IsNumeric(grid.CurrentColumn.Value.ToString) Then
                        MsgBox("The value you entered is not a valid number.", vbOKOnly, "Error")
                        Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                ' A blank or whitespace-only number skips range checking and formatting.
                If grid.CurrentColumn.Value.ToString.Trim = "" Then Exit Sub
                'numeric value checking - User just entered or changed this cell.  This is a good time to flag the user if the new value they just entered
                'is out of range.  Out of range should be indicated, not prevented, in case they insist that it's right
                _tableName = coldef.DBTableName
                _columnName = coldef.DBColumnname
                ' Only the absolute lower or upper limit rejects an entry. Other range results are
                ' accepted here and shown only as a background colour by FetchCellStyle.
                md = NNM.NNMDataRangeChecking.GetValueRange(_tableName, _columnName, CDbl(grid.CurrentColumn.Value))
                If (md = NNM.ValueRangeEnum.AbsoluteLowerLimit OrElse md = NNM.ValueRangeEnum.AbsoluteUpperLimit) Then
                    MsgBox("The value you entered is out of range.  " & NNM.NNMDataRangeChecking.BuildRangeLimitMessage(_tableName, _columnName), vbOKOnly, "Out of Range")
                    Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                    e.Cancel = True
                    Exit Sub
                Else

                    ' The format is "0." padded with '#' to 2 + NumDecimalPlaces characters. With
                    ' 2 places it is "0.##", so 3.14159 is stored as "3.14" and 2.5 as "2.5".
                    strformat = "0.".PadRight(2 + coldef.DBColDef.FieldInt("NumDecimalPlaces"), "#"c)
                    grid.CurrentColumn.Value = Format(CDbl(grid.CurrentColumn.Value), strformat)
                End If

            Case GridColumnType.Special
                Select Case coldef.DBColDef.SpecialType
                    ' A score tree value only has to be numeric or blank. No range or format rule
                    ' applies here.
                    Case GridSpecialColumnType.ScoreTree
                        If grid.CurrentColumn.Value.ToString <> "" Then
                            If Not IsNumeric(grid.CurrentColumn.Value.ToString) Then
                                MsgBox("The value you entered is not a valid number.", vbOKOnly, "Error")
                                Splits(SplitIndex).DisplayColumns(e.ColIndex).DataColumn.Value = e.OldValue
                                e.Cancel = True
                                Exit Sub
                            End If
                        End If

                    Case GridSpecialColumnType.Checklist
                        Exit Select
                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                        ' Every typed edit to a breast milk barcode check column is cancelled.
                        e.Cancel = True
                End Select

        End Select


    End Sub

    ''' <summary>
    ''' While the grid or its parent flowsheet form is not in display mode, a move to a different
    ''' row is cancelled unless overrideRowChange is set. Moving between columns of the same row is
    ''' still allowed. The grid's own mode and the parent form's mode are checked separately.
    ''' </summary>
    Private Sub FlowsheetGrid_BeforeRowColChange(sender As Object, e As CancelEventArgs) Handles Me.BeforeRowColChange
        If DEMode <> NNM.modNNMForms.FormModeEnum.DisplayMode AndAlso Me.Row <> Me.DestinationRow AndAlso Not overrideRowChange Then
            e.Cancel = True
        End If
        If ParentFlowsheetForm IsNot Nothing AndAlso ParentFlowsheetForm.DEMode <> NNM.modNNMForms.FormModeEnum.DisplayMode AndAlso Me.Row <> Me.DestinationRow AndAlso Not overrideRowChange Then
            e.Cancel = True
        End If
    End Sub


    Private Sub FlowsheetGrid_ButtonClick(ByVal sender As Object, ByVal e As ColEventArgs) Handles Me.ButtonClick
        ' SuppressButtonClick is a one-shot flag: it swallows exactly one click and resets itself.
        If SuppressButtonClick Then
            SuppressButtonClick = False
            Exit Sub
        End If

        'the button click has already taken place by this point
        Select Case e.Column.Definition.DBColDef.Type
            Case GridColumnType.MultiSelectList
                MultiSelectButtonClicked(e.Column.Definition)
            Case GridColumnType.SingleSelectList
                ' In display mode, a click on a single-select column that uses nursing flowsheet
                ' codes shows the code's description next to the code instead of opening anything.
                ' This only happens when the row has a code ID and both strings are non-empty.
                If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode AndAlso Not FlowsheetFunctions.FlowsheetFunctions.IsSpecialSingleSelectColumnThatDoesntUseNursingFlowsheetCodes(e.Column.Definition.DBColumnname) Then   'Our single select columns - show a helpful information tooltip if no changes are possible
                    If DbStr(Data.Item(Row).Item("Internal" & e.Column.Definition.DBColumnname)) <> "" Then
                        ' The description is found from the numeric ID in the Internal column, not
                        ' from the shown code.
                        Dim _descr As String = NursingFlowsheetCodes.GetDescription(DbInt(Data.Item(Row).Item("Internal" & e.Column.Definition.DBColumnname)))
                        Dim _code As String = DbStr(Data.Item(Row).Item(e.Column.Definition.DBColumnname))
                        If _descr <> "" AndAlso _code <> "" Then
                            MsgBox(_descr & "  (" & _code & ")")
                            Exit Sub
                        End If
                    End If
                End If
            Case GridColumnType.Special
                Select Case e.Column.Definition.DBColDef.SpecialType
                    Case GridSpecialColumnType.ScoreTree
                        ' Score tree and checklist columns open their own handlers on click. Other
                        ' special types do nothing here.
                        ScoreTreeButtonClicked(e.Column.Definition)
                    Case GridSpecialColumnType.Checklist
                        ChecklistButtonClicked(e.Column.Definition)
                    Case Else
                        'nothing happens anymore
                        'Note to progress grade, if this is diet, do NOT enter anything in here.  It gets its own button box form
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' Sets per-cell styling for display: highlights revised rows, bolds times that have long
    ''' comments, and centres numbers and colours them by value range.
    ''' </summary>
    Private Sub FlowsheetGrid_FetchCellStyle(sender As Object, e As FetchCellStyleEventArgs) Handles Me.FetchCellStyle
        ' When the parent form handles cell styling, none of the styling below is applied.
        If CellStyleHandledByParentForm Then Exit Sub 'the parent form will take care of our special coloring

        ' The cell being edited keeps its default style while the grid is not in display mode.
        If DEMode <> NNM.modNNMForms.FormModeEnum.DisplayMode AndAlso e.Condition.HasFlag(CellStyleFlag.CurrentCell) Then
            Exit Sub 'we are in edit mode so skip all this stuff
        End If

        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim coldef As mdlGridColumnDefinition
        Dim val As Object


        ' A column without a definition is an internal column and gets no styling.
        If e.Column.Definition Is Nothing Then Exit Sub 'internal column
        Select Case e.Column.Definition.DBColumnname.ToLower
            Case "revision"
                ' The revision column is tinted only for rows whose Revised flag is set.
                If DbBool(grid.Data(e.Row)("Revised")) Then e.CellStyle.BackColor = GRID_REVISED_COLOR
                Exit Sub
            Case "datatime", "starttime"
                ' The time cell is bolded when the row has non-blank LongComments, which flags
                ' that comments exist. The check for that column keeps grids without it from
                ' failing. Trimming is turned off so the whole time text is drawn.
                If grid.Data.Table.Columns.Contains("LongComments") AndAlso DbStr(grid.Data(e.Row)("LongComments")).Trim <> "" Then e.CellStyle.Font = GetBoldFont(e.CellStyle.Font)
                e.CellStyle.Trimming = StringTrimming.None
                Exit Sub
        End Select

        coldef = e.Column.Definition
        If coldef.DBColDef.Type = GridColumnType.Number Then
            e.CellStyle.HorizontalAlignment = AlignHorzEnum.Center
            val = grid.Data(e.Row)(coldef.DBColumnname)
            If val.ToString.Trim <> "" Then
                ' The range lookup here uses the definition's NNMTableName and NNMColumnName
                ' fields, whereas BeforeColUpdate uses DBTableName and DBColumnname. A Normal
                ' result leaves the background unchanged.
                Dim mk As NNM.ValueRangeEnum = NNM.NNMDataRangeChecking.GetValueRange(coldef.DBColDef.FieldStr("NNMTableName"), coldef.DBColDef.FieldStr("NNMColumnName"), CDbl(val))
                If mk <> NNM.ValueRangeEnum.Normal Then e.CellStyle.BackColor = NNM.NNMDataRangeChecking.GetValueRangeColor(mk)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Converts stored values to display text. Dates and times are held as strings, so the grid's
    ''' own column formatting cannot apply to them.
    ''' </summary>
    Private Sub FlowsheetGrid_FormatText(sender As Object, e As FormatTextEventArgs) Handles Me.FormatText
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim coldef As mdlGridColumnDefinition = e.Column.Definition
        Dim fs As String

        'need to get formatting correct as the cell formatting for times does not exist on a grid since they are strings
        Select Case coldef.DBColDef.Type
            Case GridColumnType.Date
                If e.Value <> "" Then
                    ' A non-empty date is parsed with CDate and shown in the ISO date format.
                    e.Value = ToStrISODateFmt(CDate(e.Value))
                End If

            Case GridColumnType.Special
                Select Case coldef.DBColDef.SpecialType
                    Case GridSpecialColumnType.Diet
                        If Not InDesignMode Then
                            If e.Value.ToString.Trim <> "" Then
                                ' A diet cell shows the formula description looked up from the
                                ' row's DietID, not the cell's own text. The lookup is skipped in
                                ' design mode.
                                e.Value = NursingFlowsheetCodes.GetFormulaDescription(grid.Data(e.Row)("DietID").ToString)
                            End If
                        End If

                    Case GridSpecialColumnType.SignedDateTime
                        If e.Value IsNot Nothing AndAlso DbStr(e.Value) <> "" Then 'need to cocnvert to a string
                            ' A signed date-time is shown in the ISO date-time format when
                            ' present.
                            e.Value = ToStrISODateTimeFmt(DbDate(e.Value))
                        End If


                    Case GridSpecialColumnType.ScoreTree
                        If e.Value.ToString.Trim <> "" Then 'just show the number
                            fs = "0.#####"
                            ' "0.#####" shows up to five decimals without trailing zeros, so
                            ' 2.500000 is displayed as "2.5".
                            e.Value = Format(CDbl(e.Value), fs)
                        End If

                End Select

            Case GridColumnType.Number
                If e.Value.ToString.Trim <> "" Then
                    ' Numbers use the same NumDecimalPlaces pattern as BeforeColUpdate. The
                    ' monitor import grid shows the raw value, and non-numeric text is left as it
                    ' is.
                    If IsNumeric(e.Value.ToString.Trim) AndAlso Not IsImportFromMonitorsGrid Then
                        fs = "0.".PadRight(2 + coldef.DBColDef.FieldInt("NumDecimalPlaces"), "#"c)
                        e.Value = Format(CDbl(e.Value), fs)
                    End If
                End If

            Case GridColumnType.Time
                If e.Value <> "" Then
                    ' A non-empty time is parsed with CDate and shown in the ISO time format.
                    e.Value = ToStrISOTimeFmt(CDate(e.Value))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Handles Delete on single-select columns. Outside display mode it blanks the shown code and,
    ''' where that column exists, the Internal ID. e.Handled stays False so the grid still sees the
    ''' key.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyDown(sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If InDesignMode Then Exit Sub
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim coldef As mdlGridColumnDefinition = CurrentColumn.Definition

        If coldef.DBColDef Is Nothing Then Exit Sub

        Select Case coldef.DBColDef.Type
            Case GridColumnType.SingleSelectList
                Select Case e.KeyCode
                    Case Keys.Delete
                        If DEMode <> NNM.modNNMForms.FormModeEnum.DisplayMode Then
                            grid.Data(grid.Row)(grid.CurrentColumn.Definition.DBColumnname) = "" 'set the code to blank
                            'set the Internal column code value to missing
                            If grid.Data.Table.Columns.Contains("Internal" & grid.CurrentColumn.Definition.DBColumnname) Then
                                grid.Data(grid.Row)("Internal" & grid.CurrentColumn.Definition.DBColumnname) = ""
                            End If
                            e.Handled = False
                            grid.Refresh() 'update the screen display
                        End If
                    Case Else
                End Select
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Filters typed characters by column type. okch starts as Backspace, Tab and Enter, because
    ''' those Keys values equal the character codes 8, 9 and 13. Setting e.Handled to True drops a
    ''' character.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyPress(sender As Object, ByVal e As KeyPressEventArgs) Handles Me.KeyPress
        If InDesignMode Then Exit Sub
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)
        Dim coldef As mdlGridColumnDefinition = grid.CurrentColumn.Definition
        Dim okch As String
        If coldef.DBColDef Is Nothing Then Exit Sub
        okch = Chr(Keys.Back) & Chr(Keys.Tab) & Chr(Keys.Enter)

        Select Case coldef.DBColDef.Type
            ' Manual ID, date and boolean columns accept every keystroke.
            Case GridColumnType.ManualID, GridColumnType.Date, GridColumnType.Boolean
                Exit Sub
            Case GridColumnType.CalculatedField
                ' Calculated fields are read-only to typing: only Backspace, Tab and Enter pass.
                If Not okch.Contains(e.KeyChar) Then
                    e.Handled = True
                End If
            Case GridColumnType.SingleSelectList
                okch = Chr(Keys.Tab)
                ' Backspace on a single-select column outside display mode clears both the shown
                ' code and the Internal ID, the same as Delete in KeyDown. Every other key passes
                ' through to the drop-down.
                Select Case Asc(e.KeyChar)
                    Case Keys.Back
                        If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
                            'do nothing
                        Else
                            grid.Data(grid.Row)(grid.CurrentColumn.Definition.DBColumnname) = "" 'set the code to blank
                            'set the Internal column code value to missing
                            If grid.Data.Table.Columns.Contains("Internal" & grid.CurrentColumn.Definition.DBColumnname) Then
                                grid.Data(grid.Row)("Internal" & grid.CurrentColumn.Definition.DBColumnname) = ""
                            End If
                            e.Handled = False
                            grid.Refresh() 'update the screen display
                            Exit Sub
                        End If
                    Case Else
                        e.Handled = False
                        Exit Sub
                End Select
            Case GridColumnType.MultiSelectList
                okch = Chr(Keys.Tab)
                ' Any key other than Tab on a multi-select column opens the multi-select handler,
                ' and the key itself is discarded.
                If Not okch.Contains(e.KeyChar) Then
                    MultiSelectButtonClicked(coldef)
                    e.Handled = True
                    Exit Sub
                End If
                e.Handled = False
            Case GridColumnType.Text
                'maxtextlength
                If grid.CurrentColumn.Value.ToString.Length >= grid.CurrentColumn.Definition.DBColDef.FieldInt("MaxTextLength") Then
                    ' At or beyond MaxTextLength, printable characters are blocked unless some
                    ' text is selected for them to replace. Backspace, Tab and Enter still pass.
                    If Not okch.Contains(e.KeyChar) Then
                        If Me.SelectionLength = 0 Then 'nothing selected for replacement
                            e.Handled = True
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If

            Case GridColumnType.Number
                ' Keys.D0 through Keys.D9 have the character codes of '0' to '9'. The decimal
                ' point is always allowed, even more than once. The minus sign is allowed only
                ' while the value has none.
                okch = okch & Chr(Keys.D0) & Chr(Keys.D1) & Chr(Keys.D2) & Chr(Keys.D3) & Chr(Keys.D4) & Chr(Keys.D5) & Chr(Keys.D6) & Chr(Keys.D7) & Chr(Keys.D8) & Chr(Keys.D9) & "."
                'Only allow the minus if the value does not already have one
                If Not grid.CurrentColumn.Value.ToString.Contains("-") Then
                    okch = okch & "-"
                End If
                If Not okch.Contains(e.KeyChar) Then
                    e.Handled = True
                End If

            Case GridColumnType.Time
                ' The stoptime column is not filtered at all.
                If grid.CurrentColumn.DataField.ToLower = "stoptime" Then Exit Sub
                okch = okch & Chr(Keys.D0) & Chr(Keys.D1) & Chr(Keys.D2) & Chr(Keys.D3) & Chr(Keys.D4) & Chr(Keys.D5) & Chr(Keys.D6) & Chr(Keys.D7) & Chr(Keys.D8) & Chr(Keys.D9)
                ' A colon is allowed only while the value does not yet contain one.
                If Not grid.CurrentColumn.Value.ToString.Contains(":") Then
                    okch = okch & ":"
                End If

                ' Outside display mode, '-' on a valid time writes the time minus one minute
                ' straight into the data row and discards the key. In display mode the key passes
                ' unchanged and skips the filter below.
                If CStr(e.KeyChar) = "-" AndAlso IsDate(grid.CurrentColumn.Value) Then
                    'reduce this value by 1 minute
                    If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
                        e.Handled = False
                    Else
                        grid.Data(grid.Row)(grid.CurrentColumn.Definition.DBColumnname) = ToStrISOTimeFmt(CDate(grid.CurrentColumn.Value).AddMinutes(-1))
                        grid.Col = grid.Col + 1
                        grid.Col = grid.Col - 1 'this is a bug. if you just set the value, the display doesn't change until you change columns
                        grid.Refresh()
                        e.Handled = True
                    End If
                    Exit Sub
                End If
                ' '+' works like '-' but adds one minute.
                If CStr(e.KeyChar) = "+" AndAlso IsDate(grid.CurrentColumn.Value) Then
                    'add a minute to this time
                    If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
                        e.Handled = False
                    Else
                        grid.Data(grid.Row)(grid.CurrentColumn.Definition.DBColumnname) = ToStrISOTimeFmt(CDate(grid.CurrentColumn.Value).AddMinutes(1))
                        grid.Col = grid.Col + 1
                        grid.Col = grid.Col - 1 'this is a bug. if you just set the value, the display doesn't change until you change columns
                        grid.Refresh()
                        e.Handled = True
                    End If
                    Exit Sub
                End If
                ' 'T' or 't' sets the cell to the current time, with the same column bounce to
                ' refresh the display.
                If CStr(e.KeyChar) = "T" OrElse CStr(e.KeyChar) = "t" Then 'now (just like cnim but this is a text cell
                    If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
                        e.Handled = False
                    Else
                        grid.Data(grid.Row)(grid.CurrentColumn.Definition.DBColumnname) = ToStrISOTimeFmt(Now())
                        grid.Col = grid.Col + 1
                        grid.Col = grid.Col - 1 'this is a bug. if you just set the value, the display doesn't change until you change columns
                        grid.Refresh()
                        e.Handled = True
                    End If

                    Exit Sub
                End If
                ' Any character still not in the allowed set is dropped.
                If Not okch.Contains(e.KeyChar) Then
                    e.Handled = True
                End If

            Case GridColumnType.Special
                Select Case coldef.DBColDef.SpecialType
                    Case GridSpecialColumnType.ScoreTree

                        ' A space opens the score tree and is consumed. Otherwise only digits,
                        ' '.', '-' and the control keys are accepted.
                        Select Case e.KeyChar
                            Case " "
                                e.Handled = True
                                ScoreTreeButtonClicked(coldef)
                                Exit Sub
                            Case Else
                                okch = okch & "-.0123456789"

                                If Not okch.Contains(e.KeyChar) Then
                                    e.Handled = True
                                End If
                        End Select

                    Case GridSpecialColumnType.Checklist
                        ' A space opens the checklist. Every other printable key is dropped.
                        Select Case e.KeyChar
                            Case " "
                                e.Handled = True
                                ChecklistButtonClicked(coldef)
                                Exit Sub
                            Case Else
                                If Not okch.Contains(e.KeyChar) Then
                                    e.Handled = True
                                End If
                        End Select
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Cache of bold fonts keyed by the base font's ToString text. FetchCellStyle calls GetBoldFont
    ''' for each qualifying cell, and the cache keeps that from creating a new Font every time. The
    ''' grid owns these fonts and disposes them in its Disposed handler.
    ''' </summary>
    Private ReadOnly _boldFonts As New Dictionary(Of String, Font)

    ''' <summary>
    ''' Returns the cached bold version of baseFont, creating it and adding it to the cache on first
    ''' use.
    ''' </summary>
    Private Function GetBoldFont(baseFont As Font) As Font
        Dim key As String = baseFont.ToString()
        Dim bold As Font = Nothing
        If Not _boldFonts.TryGetValue(key, bold) Then
            bold = New Font(baseFont, FontStyle.Bold)
            _boldFonts.Add(key, bold)
        End If
        Return bold
    End Function

    ''' <summary>
    ''' Disposes every cached bold font when the grid is disposed, then empties the cache so no
    ''' disposed font can be handed out again.
    ''' </summary>
    Private Sub FlowsheetGrid_BoldFontsDisposed(sender As Object, e As EventArgs) Handles Me.Disposed
        For Each f As Font In _boldFonts.Values
            f.Dispose()
        Next
        _boldFonts.Clear()
    End Sub

#End Region

End Class
End Namespace
