' Handles the flowsheet grid's selection, mouse and row-style events. Row and column changes
' update the model's current entry, filter single-select drop-downs and open editing in new-entry
' mode. Header clicks in display mode graph numeric columns or open the context menu, and
' mouse-down guards cell buttons. Row styling draws dark red borders, and mouse movement drives
' both the hover bar and the tooltips. Each mouse handler first maps the pointer to split, row and
' visible-column indexes with FindSplitRowAndColNumber, where -1 means no hit. The hover and
' tooltip code keep per-cell state in hoverLocation, hoverTimer and the CurrentToolTip fields, so
' their work runs only when the pointer enters a different cell.
#Region " Imports "

Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Command
Imports C1.Win.C1SuperTooltip
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.modFlowsheetEnums
Imports Garvefen.Flowsheet.mdlFlowsheet

#End Region

Namespace Flowsheet
Partial Public Class FlowsheetGrid

    Inherits ISOGrid

    ''' <summary>
    ''' Drives the delayed hover bar. HandleHoverBar gives it a 1700 ms interval and starts it when
    ''' the pointer settles on a DataTime or UpdatedBy cell in new-entry mode. It is stopped
    ''' whenever the visible hover bar is dismissed. WithEvents lets its events be handled through a
    ''' Handles clause.
    ''' </summary>
    Private WithEvents hoverTimer As System.Windows.Forms.Timer


#Region " dblClick event handlers and such "

    ''' <summary>
    ''' Runs on every current-cell change. It updates the comments area when there is no data, syncs
    ''' Modelset.CurrentEntry to the new row, narrows the drop-down list for single-select columns,
    ''' and in new-entry mode puts the new cell straight into edit.
    ''' </summary>
    Private Sub FlowsheetGrid_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) _
        Handles Me.RowColChange
        If Not Me.InDesignMode Then
            ' With no rows there is no entry whose comments can be shown, so the box is emptied
            ' and the label reset to its bare prefix.
            If (Me.Data Is Nothing OrElse Me.Data.Count = 0) Then
                If Me.CommentsBox IsNot Nothing Then
                    Me.CommentsBox.Text = ""
                    If Me.CommentsLabel IsNot Nothing Then
                        Me.CommentsLabel.Text = "Comments for "
                    End If
                End If
            End If

            ' The entry is only reassigned when the row really changed, so moving between columns
            ' of the same row leaves CurrentEntry as it is.
            If Me.Row <> e.LastRow AndAlso Me.Data IsNot Nothing AndAlso Me.Data.Count > 0 AndAlso Me.Modelset IsNot Nothing Then
                Me.Modelset.CurrentEntry = Me.Modelset(Me.Row)
            End If

            ' Everything below needs a current column and a drop-down grid. When no column is
            ' current, the grid is moved to column 0 before leaving, so later events have a column
            ' to work with.
            If CurrentColumn Is Nothing OrElse dropDownGrid Is Nothing Then
                If CurrentColumn Is Nothing Then Col() = 0
                Exit Sub
            End If

            If CurrentColumn.Definition IsNot Nothing AndAlso CurrentColumn.Definition.DBColDef IsNot Nothing AndAlso CurrentColumn.Definition.DBColDef.Type = GridColumnType.SingleSelectList Then

                ' Feeding method is filtered on its own drop-down grid. Active methods are listed,
                ' plus the method already in the cell, so an inactive value that is already stored
                ' still shows.
                Dim colName As String = CurrentColumn.DataField
                If colName = "MethodID" Then
                    CType(ParentFlowsheetForm.grdDropDownFeedingMethod.DataSource, DataView).RowFilter = " (Active = 1 OR FeedingMethodID = " & GenericADO.SQLStr(CurrentColumn.Value) & ")"
                Else
                    ' When an entry is being revised, its stored code for this column is read from
                    ' the field "Internal" plus the column name. For example, column Color reads
                    ' InternalColor. That code stays selectable in the list even if it has been
                    ' deactivated.
                    Dim revisedFlowsheetCodeID As String = ""
                    If Modelset IsNot Nothing AndAlso Modelset.CurrentEntry IsNot Nothing Then
                        With Modelset.CurrentEntry
                            If .mdlBeingRevised IsNot Nothing AndAlso .mdlBeingRevised.FieldStr("Internal" & CurrentColumn.Definition.DBColumnname) <> "" Then
                                revisedFlowsheetCodeID = .mdlBeingRevised.FieldStr("Internal" & CurrentColumn.Definition.DBColumnname)
                            End If
                        End With
                    End If

                    ' The filter always limits the list to the column's FlowsheetListCode code
                    ' type. Only the revision branch adds the OR clause for the one inactive code.
                    If revisedFlowsheetCodeID <> "" Then
                        CType(dropDownGrid.DataSource, DataView).RowFilter = "CodeType = " & GenericADO.SQLStr(CurrentColumn.Definition.DBColDef.FieldStr("FlowsheetListCode")) & " AND (Active = 1 OR NursingFlowsheetCodeID = " & GenericADO.SQLStr(revisedFlowsheetCodeID) & ")"
                    Else
                        CType(dropDownGrid.DataSource, DataView).RowFilter = "CodeType = " & GenericADO.SQLStr(CurrentColumn.Definition.DBColDef.FieldStr("FlowsheetListCode")) & " AND (Active = 1)"
                    End If

                End If
            End If

            ' In new-entry mode, moving to a cell opens it for typing. Boolean columns and
            ' breast-milk barcode columns are not switched into edit here. The F2 key is sent in
            ' every case.
            If Me.DEMode = modNNMForms.FormModeEnum.NewEntryMode Then

                ' CurrentColumn is known to be set here, because the check above exits when it is
                ' Nothing.
                If CurrentColumn.Definition IsNot Nothing AndAlso CurrentColumn.Definition.DBColDef IsNot Nothing AndAlso CurrentColumn.Definition.DBColDef.Type <> GridColumnType.Boolean Then
                    If CurrentColumn.Definition.DBColDef.Type <> GridColumnType.Special OrElse CurrentColumn.Definition.DBColDef.SpecialType <> GridSpecialColumnType.BreastMilkBarcodeCheck Then
                        EditActive() = True
                    End If
                End If
                System.Windows.Forms.SendKeys.Send("{F2}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on clicks inside the column-header band while the grid is in display mode. A left
    ''' click tries to graph the clicked column, and a right click opens the context menu.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
           Handles Me.MouseClick
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)

        ' The header band starts below the grid caption, when one is shown, plus split 0's
        ' caption. It ends after split 0's column captions. For example, a caption height of 20, a
        ' split caption of 0 and column captions of 18 give ht = 20 and lastInHeaderRows = 38.
        ' Only clicks with 20 < Y < 38 then count.
        Dim ht As Integer
        ' If the grid has a caption, then use that otherwise zero.
        If Caption <> "" Then ht = CaptionHeight Else ht = 0
        ' Add the first split's caption height to the beginning of the splits.
        ht += Me.Splits(0).CaptionHeight
        ' The column captions from split 0 end the header.
        Dim lastInHeaderRows As Integer = ht + grid.Splits(0).ColumnCaptionHeight

        If Me.DEMode = modNNMForms.FormModeEnum.DisplayMode AndAlso e.Y > ht AndAlso e.Y < lastInHeaderRows Then

            Select Case e.Button
                Case System.Windows.Forms.MouseButtons.Left
                    If Not Me.InDesignMode Then
                        Dim splitIdx As Integer
                        Dim rowIdx As Integer
                        Dim visIdx As Integer
                        Me.FindSplitRowAndColNumber(New Point(e.X, e.Y), splitIdx, rowIdx, visIdx)
                        ' A header click between columns returns -1 for the visible column, and
                        ' there is nothing to graph.
                        If visIdx = -1 Then Exit Sub

                        ' Get the column that was clicked on and see if it is graphable
                        Dim colh As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
                        ' Columns without a database column definition are ignored silently, with
                        ' no message.
                        If colh.Definition.DBColDef Is Nothing Then Exit Sub
                        Select Case colh.Definition.DBColDef.Type
                            Case GridColumnType.Number
                                ' The graph title uses PrintLabel and falls back to
                                ' ShortDescription when PrintLabel is empty.
                                Dim colheaderText As String = colh.Definition.DBColDef.FieldStr("PrintLabel")
                                If colheaderText = "" Then colheaderText = colh.Definition.DBColDef.FieldStr("ShortDescription")
                                GraphColumn(colh.Definition.FieldStr("DBTableName"), colh.Definition.DBColumnname, colheaderText)
                            Case Else
                                ' PatientNotes columns give no message at all. All other
                                ' non-numeric columns explain why they cannot be graphed.
                                If colh.Definition.DBTableName <> "PatientNotes" Then
                                    ' The QuickView urine column mixes "+" marks with amounts. It
                                    ' graphs the InternalUrineCC field only when no row holds a
                                    ' "+". A single "+" anywhere makes the whole column
                                    ' non-graphable.
                                    If colh.DataField = "UrineYesNoOrAmount" AndAlso colh.Definition.DBTableName = "QuickView" Then
                                        'Need to check for a "yes" value.  
                                        Dim hasYes As Boolean = False
                                        For sRow As Integer = 0 To Me.Data.Count - 1
                                            If Me.Data(sRow).Item(colh.DataField).ToString = "+" Then
                                                hasYes = True
                                                Exit For
                                            End If
                                        Next
                                        If hasYes Then
                                            MsgBox("This column is not graphable.  Only numeric columns are graphable.", MsgBoxStyle.OkOnly, "")
                                        Else
                                            GraphColumn(colh.Definition.FieldStr("DBTableName"), "InternalUrineCC", "Urine")
                                        End If
                                    Else
                                        ' The IV infused-last-hour and total columns get their own
                                        ' message, and only on the NrsIVEntries table. Elsewhere
                                        ' they fall through to the generic message.
                                        If colh.DataField = "AmtInfusedLastHr" OrElse colh.DataField = "IVEntryTotal" Then
                                            If colh.Definition.DBTableName = "NrsIVEntries" Then
                                                'Don't show the message for these columns for the QuickView (as of now they aren't present), since we don't calculate these values in the flowsheetView sproc.
                                                MsgBox("Since this column is calculated it is not graphable.", MsgBoxStyle.OkOnly, "")
                                                Exit Sub
                                            End If
                                        End If
                                        MsgBox("This column is not graphable.  Only numeric columns are graphable.", MsgBoxStyle.OkOnly, "")
                                    End If
                                End If
                        End Select
                    End If
                ' Right clicks reach this point only inside the header band in display mode,
                ' because of the outer condition.
                Case System.Windows.Forms.MouseButtons.Right
                    If Not Me.DisableContextMenu Then
                        BuildAndShowContextMenu(grid, New Point(e.X, e.Y))
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This sub attempts to preserve the current row and column when the user clicks on a button in a cell or
    ''' right clicks to invoke the pop up menu.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
            Handles Me.MouseDown

        ' Keeps a click on a cell button from acting before that cell is the current one. The flag
        ' it sets is read outside this file.
        Dim rowIdx As Integer
        Dim visIdx As Integer
        Dim splitIdx As Integer
        Me.FindSplitRowAndColNumber(New Point(e.X, e.Y), splitIdx, rowIdx, visIdx)

        If visIdx <> -1 AndAlso splitIdx <> -1 Then
            ' Mouse down over one of the cells in the grid, attempt to preserve the current column 
            ' if its not already the current one.
            If Me.SplitIndex <> splitIdx Then Me.SplitIndex = splitIdx : Me.Col = -1
            ' An index past the split's display columns falls back to column 0, so the lookup
            ' below stays in range.
            If Me.Splits(splitIdx).DisplayColumns.Count <= visIdx Then visIdx = 0
            Dim clickColH As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
            ' The button press is suppressed when the click lands on a different column or a
            ' different row than the current cell. The handler returns before the flag is cleared
            ' below.
            If CType(sender, FlowsheetGrid).CurrentColumn Is Nothing OrElse Not CType(sender, FlowsheetGrid).CurrentColumn.Equals(clickColH) OrElse CType(sender, FlowsheetGrid).RowContaining(e.Y) <> CType(sender, FlowsheetGrid).Row Then
                If Me.Splits(splitIdx).DisplayColumns(visIdx).Button Then SuppressButtonClick = True : Exit Sub
            End If
            ' A click on the current cell, or a click that missed the grid's cells, leaves the
            ' flag False. Button clicks then go through.
            SuppressButtonClick = False
        End If

    End Sub

#End Region


#Region " ColorCode Revised fields "

    ''' <summary>
    ''' Applies revision borders to each row as the grid asks for its style. It does nothing unless
    ''' ShowRevisions is on and data exists.
    ''' </summary>
    Private Sub FlowsheetGrid_FetchRowStyle(sender As Object, e As FetchRowStyleEventArgs) Handles Me.FetchRowStyle
        Dim grid As FlowsheetGrid = CType(sender, FlowsheetGrid)

        ' e.Row indexes Data below, so an empty or missing data set must exit first.
        If Not Me.ShowRevisions OrElse Me.Data Is Nothing OrElse Me.Data.Count = 0 Then Exit Sub

        ' For wounds, if we are on the flowsheet, then we do not show the red lines when the
        ' end datetime is before the implementation date.
        If Me.IsOnFlowsheet AndAlso FeatureImplementations.GetImplementationDate("FlowsheetUpgEnd") > Me.flowsheetEndDateTime AndAlso _
           grid.Definition.FieldStr("TableName").ToLower() = "NrsWounds".ToLower() Then Exit Sub

        ' Rows whose Revised value is false get a 2-pixel dark red bottom border and no other
        ' sides. The DbBool value decides each row independently.
        If Not GenericADO.DbBool(grid.Data(e.Row).Item("Revised")) Then
            e.CellStyle.Borders.BorderType = C1.Win.C1TrueDBGrid.BorderTypeEnum.Flat
            e.CellStyle.Borders.Color = Color.DarkRed
            e.CellStyle.Borders.Top = 0
            e.CellStyle.Borders.Left = 0
            e.CellStyle.Borders.Right = 0
            e.CellStyle.Borders.Bottom = 2
        End If


        ' The first row always gets a 2-pixel dark red top border, whatever its Revised value, so
        ' the group is closed at the top.
        If e.Row = 0 Then
            e.CellStyle.Borders.BorderType = C1.Win.C1TrueDBGrid.BorderTypeEnum.Flat
            e.CellStyle.Borders.Color = Color.DarkRed
            e.CellStyle.Borders.Top = 2
        End If

        ' Outside display mode, the last row's bottom border is removed. The last row's Revised
        ' value therefore makes no difference in that mode.
        If e.Row = grid.Data.Count - 1 Then
            If Not Me.DEMode = modNNMForms.FormModeEnum.DisplayMode Then
                e.CellStyle.Borders.Bottom = 0
            End If
        End If
    End Sub

#End Region


#Region " HoverBar and tooltip Handlers "

    ''' <summary>
    ''' Every mouse move updates both the hover bar and the tooltip. Each of them looks up the cell
    ''' under the pointer on its own.
    ''' </summary>
    Private Sub FlowsheetGrid_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) _
            Handles Me.MouseMove

        HandleHoverBar(e)
        HandleToolTip(e)
    End Sub
    ''' <summary>
    ''' Works on the parent form's hover bar when the grid sits on the flowsheet. Otherwise it works
    ''' on the grid's own HoverBar, if there is one. Both branches follow the same steps.
    ''' hoverLocation holds the visible column in X and the row in Y.
    ''' </summary>
    Private Sub HandleHoverBar(e As System.Windows.Forms.MouseEventArgs)
        Dim rowIdx As Integer
        Dim visIdx As Integer
        Dim splitIdx As Integer
        Me.FindSplitRowAndColNumber(New Point(e.X, e.Y), splitIdx, rowIdx, visIdx)

        If Me.IsOnFlowsheet Then
            If DEMode = modNNMForms.FormModeEnum.NewEntryMode Then
                ' In new-entry mode, reaching a new cell while the bar is hidden can only start
                ' the delay timer. This happens just for DataTime and UpdatedBy cells. The method
                ' then exits whether or not the timer started.
                If visIdx <> Me.hoverLocation.X OrElse rowIdx <> Me.hoverLocation.Y Then
                    If Not Me.ParentFlowsheetForm.hoverBar.Visible Then
                        ' Each index must be valid, because a pointer over the header or empty
                        ' space returns -1 for at least one of them.
                        If splitIdx <> -1 AndAlso visIdx <> -1 AndAlso rowIdx <> -1 Then
                            Dim colh As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
                            If colh.Definition.DBColumnname = "DataTime" OrElse colh.Definition.DBColumnname = "UpdatedBy" Then
                                Me.hoverLocation = New Point(visIdx, rowIdx)
                                Me.hoverTimer.Interval = 1700
                                Me.hoverTimer.Start()
                            End If
                        End If
                        Exit Sub
                    End If
                End If
            End If

            ' A visible bar is dismissed once the pointer is on another cell and outside the bar's
            ' bounds. The timer is stopped and the location reset to (-1, -1), so returning to the
            ' same cell counts as a change again.
            If visIdx <> Me.hoverLocation.X OrElse rowIdx <> Me.hoverLocation.Y Then
                If Me.ParentFlowsheetForm.hoverBar.Bounds.Contains(System.Windows.Forms.Control.MousePosition) = False AndAlso Me.ParentFlowsheetForm.hoverBar.Visible Then
                    Me.hoverTimer.Stop()
                    Me.hoverLocation = New Point(-1, -1)
                    Me.ParentFlowsheetForm.hoverBar.Hide()
                End If
            End If
        ElseIf Me.HoverBar IsNot Nothing Then
            ' The same new-entry timer start as the flowsheet branch, applied to the grid's own
            ' HoverBar.
            If DEMode = modNNMForms.FormModeEnum.NewEntryMode Then
                If visIdx <> Me.hoverLocation.X OrElse rowIdx <> Me.hoverLocation.Y Then
                    If Not Me.HoverBar.Visible Then
                        If splitIdx <> -1 AndAlso visIdx <> -1 AndAlso rowIdx <> -1 Then
                            Dim colh As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
                            If colh.Definition.DBColumnname = "DataTime" OrElse colh.Definition.DBColumnname = "UpdatedBy" Then
                                Me.hoverLocation = New Point(visIdx, rowIdx)
                                Me.hoverTimer.Interval = 1700
                                Me.hoverTimer.Start()
                            End If
                        End If
                        Exit Sub
                    End If
                End If
            End If

            ' The same dismissal as the flowsheet branch: stop the timer, reset the location, and
            ' hide the grid's own bar.
            If visIdx <> Me.hoverLocation.X OrElse rowIdx <> Me.hoverLocation.Y Then
                If Me.HoverBar.Bounds.Contains(System.Windows.Forms.Control.MousePosition) = False AndAlso Me.HoverBar.Visible Then
                    Me.hoverTimer.Stop()
                    Me.hoverLocation = New Point(-1, -1)
                    Me.HoverBar.Hide()
                End If
            End If
        End If

        'If the conditions are met for the hoverBar, show the hoverBar only if the mouse is over a cell and not the header row, and if the mouse
        'over a new cell shows the hoverbar in charge entrymode.


        'If the hoverbar is visible but mouse is at a previous cell, remove the hoverBar.

    End Sub

    ''' <summary>
    ''' Rebuilds the tooltip only when the pointer's split, row, column or header state changes.
    ''' Header cells show the column description. Data cells in display mode first raise
    ''' ShowDataRowTooltip, then fall back to tooltips built from the column type.
    ''' </summary>
    Private Sub HandleToolTip(e As System.Windows.Forms.MouseEventArgs)
        'Find split, row, and column that a pointer is actively over.
        Dim rowIdx As Integer
        Dim visIdx As Integer
        Dim splitIdx As Integer
        Me.FindSplitRowAndColNumber(New Point(e.X, e.Y), splitIdx, rowIdx, visIdx)
        ' A pointer outside every split leaves the current tooltip state untouched.
        If splitIdx = -1 Then Exit Sub

        ' Initialize a tool tip for the mouse location. This will mean with the grid having a
        ' caption and possibly no caption that we can find a position veiwed as being in the header
        ' and screen off tooltips there.

        ' Start with the top of the grid control. Find out if we have a caption (and the height)
        ' Add the height of the first split's caption.
        Dim ht As Integer = CType(IfStr(Me.Caption <> "", Me.CaptionHeight.ToString, 0.ToString), Integer) + Me.Splits(0).CaptionHeight
        ' Determine the bottom of the header in the grid, if we have any.
        ' First, add the column caption height for the first split,
        Dim headerHt As Integer = ht + Me.Splits(0).ColumnCaptionHeight
        ' Use this value so if the mouse is over the header, we can show the column header, ie. not call the datarow tooltip that screens off this.
        Dim inHeaderRows As Integer = 0
        ' The header flag is 1 or 0, so moving between the header and a data row in the same
        ' column still counts as a change.
        If e.Y > ht AndAlso e.Y < headerHt Then inHeaderRows = 1

        ' See if we have changed cells- this allows the higher-level code to only run when the mouse is moving between cells.
        If (splitIdx <> Me.CurrentToolTipSplit OrElse rowIdx <> Me.CurrentToolTipRow OrElse visIdx <> Me.CurrentToolTipColumn OrElse Me.CurrentTooltipInHeader <> inHeaderRows) Then

            ' The old tooltip is hidden and cleared before the new cell's state is stored. Each
            ' branch below can then set at most one fresh tip.
            Me.toolTip.Hide()
            Me.toolTip.RemoveAll()
            Me.CurrentToolTipSplit = splitIdx
            Me.CurrentToolTipRow = rowIdx
            Me.CurrentToolTipColumn = visIdx
            Me.CurrentTooltipInHeader = inHeaderRows

            ' Deal with showing column headers first
            ' Only show the column header if the mouse is over the column and not in the datarow.
            If e.Y > ht AndAlso e.Y < headerHt AndAlso visIdx <> -1 Then
                Dim clickColH As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
                ShowColumnHeaderTooltip(clickColH.Definition)
            ElseIf Not Me.InDesignMode AndAlso Me.DEMode = modNNMForms.FormModeEnum.DisplayMode AndAlso rowIdx <> -1 AndAlso visIdx <> -1 Then
                ' Don't show the data row tooltip if the mouse is over the header.
                Dim clickColH As C1.Win.C1TrueDBGrid.C1DataColumn = Me.Splits(splitIdx).DisplayColumns(visIdx).DataColumn
                ' Subscribers to ShowDataRowTooltip can supply their own tooltip and set Handled
                ' to skip every built-in one below.
                Dim e2 As New FlowsheetGrid.TooltipEventArgs(rowIdx, visIdx, clickColH.Definition)
                RaiseEvent ShowDataRowTooltip(Me, e2)
                If Not e2.Handled AndAlso clickColH.Definition IsNot Nothing Then
                    ' UpdatedBy cells get their own tooltip. Because the later checks are separate
                    ' Ifs, a later SetToolTip call on the same control replaces it.
                    If clickColH.Definition.DBColumnname = "UpdatedBy" Then
                        Me.ShowUpdatedByTooltip(clickColH.Definition, rowIdx)
                    End If
                    If clickColH.Definition.DBColDef IsNot Nothing Then
                        If clickColH.Definition.DBColDef.Type = GridColumnType.MultiSelectList OrElse clickColH.Definition.DBColDef.Type = GridColumnType.SingleSelectList Then
                            ShowSingleOrMultiSelectTooltip(clickColH.Definition, rowIdx)
                        End If
                        ' Text cells show their full text in a balloon only when the measured text
                        ' is wider than the column. For example, text 130 pixels wide in a
                        ' 100-pixel column gets a tooltip. FlowsheetComments.Comments is excluded.
                        Select Case clickColH.Definition.DBColDef.Type
                            Case GridColumnType.Text
                                ' Don't show a hover hint for the Comments column of the FlowsheetComments table.
                                If clickColH.Definition.DBColumnname <> "Comments" OrElse clickColH.Definition.DBTableName <> "FlowsheetComments" Then
                                    ' Determine if we need to show a hint- which would be here if we are not showing the full string
                                    ' in the cell.
                                    Dim gr As Graphics = Me.CreateGraphics()
                                    Dim textWidth As Single = gr.MeasureString(clickColH.CellText(rowIdx), Me.Splits(splitIdx).DisplayColumns(visIdx).Style.Font).Width
                                    gr.Dispose()
                                    Dim cellWidth As Single = Me.Splits(splitIdx).DisplayColumns(visIdx).Width
                                    If textWidth > cellWidth Then
                                        Dim htmlText As String = Me.columnHeaderToolTipTemplate.Replace("DESCRIPTION", clickColH.CellText(rowIdx))
                                        Me.toolTip.IsBalloon = True
                                        Me.toolTip.SetToolTip(Me, htmlText)
                                    End If
                                End If
                        End Select
                        ' In the import-from-monitors grid, cut-off text gets the same balloon for
                        ' every column type. A later monitor tooltip for a numeric column replaces
                        ' it.
                        If IsImportFromMonitorsGrid Then
                            Dim gr As Graphics = Me.CreateGraphics()
                            Dim textWidth As Single = gr.MeasureString(clickColH.CellText(rowIdx), Me.Splits(splitIdx).DisplayColumns(visIdx).Style.Font).Width
                            gr.Dispose()
                            Dim cellWidth As Single = Me.Splits(splitIdx).DisplayColumns(visIdx).Width
                            If textWidth > cellWidth Then
                                Dim htmlText As String = Me.columnHeaderToolTipTemplate.Replace("DESCRIPTION", clickColH.CellText(rowIdx))
                                Me.toolTip.IsBalloon = True
                                Me.toolTip.SetToolTip(Me, htmlText)
                            End If
                        End If


                        ' Numeric values that came from a monitor show the monitor's value and
                        ' ISO-formatted time. These fill the DESCRIPTION and DATETIME placeholders
                        ' of the monitor template.
                        If clickColH.Definition.DBColDef.Type = GridColumnType.Number AndAlso Modelset IsNot Nothing AndAlso Modelset(rowIdx).HasMonitorAuditData Then
                            Dim tdp As MonitorTransferData.MonitorTransferDataPoint = Modelset(rowIdx). _
                                       GetMonitorAuditDataForField(clickColH.Definition.DBTableName, clickColH.Definition.DBColumnname)
                            If tdp IsNot Nothing Then
                                Dim htmlText As String = MonitorTransferDataToolTIpTemplate.Replace("DESCRIPTION", "Value From Monitor: " & tdp.ValueFromMonitor)
                                htmlText = htmlText.Replace("DATETIME", tdp.DateTimeFromMonitor.ToStrISODateTimeFmt())
                                Me.toolTip.IsBalloon = True
                                Me.toolTip.SetToolTip(Me, htmlText)
                            End If
                        End If
                    End If
                    ' Special columns pick their tooltip by SpecialType. Diet maps the row's
                    ' DietID to a formula description. Checklist reuses the select-list tooltip.
                    If clickColH.Definition.DBColDef IsNot Nothing AndAlso clickColH.Definition.DBColDef.Type = GridColumnType.Special Then
                        Select Case clickColH.Definition.DBColDef.SpecialType
                            Case GridSpecialColumnType.Diet
                                Dim formulaID As String = GenericADO.DbStr(Me.Data(rowIdx).Item("DietID"))
                                Dim formulaDescr As String = NursingFlowsheetCodes.GetFormulaDescription(formulaID)
                                ShowSingleSelectTooltipWithSpecifiedTranslation(clickColH.Definition, formulaID, formulaDescr)
                            Case GridSpecialColumnType.Checklist
                                ShowSingleOrMultiSelectTooltip(clickColH.Definition, rowIdx)
                            Case GridSpecialColumnType.BreastMilkBarcodeCheck
                                ' The barcode is shown only once the row marks it as verified.
                                If GenericADO.DbBool(Me.Data(rowIdx).Item("BarcodeVerified")) = True Then
                                    Dim barcodeTip As String = "Barcode: " & GenericADO.DbStr(Me.Data(rowIdx).Item("Barcode"))
                                    Me.toolTip.IsBalloon = True
                                    Me.toolTip.SetToolTip(Me, barcodeTip)
                                End If
                            Case GridSpecialColumnType.LotNumber
                                ' The LotNumber field decides whether a tip appears, but the text
                                ' shows LotNumber1. LotNumber2, when not empty, is added through
                                ' CCM with the "<br>Lot 2#: " label.
                                If GenericADO.DbStr(Me.Data(rowIdx).Item("LotNumber")) <> "" Then
                                    Dim lotTxt As String = "Lot 1#: " & GenericADO.DbStr(Me.Data(rowIdx).Item("LotNumber1"))
                                    If GenericADO.DbStr(Me.Data(rowIdx).Item("LotNumber2")) <> "" Then lotTxt = CCM(lotTxt, GenericADO.DbStr(Me.Data(rowIdx).Item("LotNumber2")), "<br>Lot 2#: ")
                                    Me.toolTip.IsBalloon = True
                                    Me.toolTip.SetToolTip(Me, lotTxt)
                                End If
                            Case GridSpecialColumnType.BagHungBy
                                ' The tooltip is only sought when the cursor is over the BagHungBy cell.
                                If GenericADO.DbStr(Me.Data(rowIdx).Item("BagHungBy")) = "" Then Exit Select ' shortcircuit to bypass useless processing

                                Dim table As DataTable = Nothing
                                ' The staff ID is passed through GenericADO.SQLStr before it is
                                ' put into the query text. The name is then read from the first
                                ' matching MedicalStaff row.
                                Dim qry As String = "SELECT FirstName, MiddleName, LastName FROM MedicalStaff " & _
                                                     "WHERE MedicalStaffID = " & GenericADO.SQLStr(Me.Modelset(rowIdx).FieldStr("BagHungBy"))
                                ICLADO.CreateAndFillDt(qry, table, Nothing)

                                ' When no staff row matches, no tooltip is shown.
                                If table.Rows.Count = 0 Then Exit Select ' If no name matches our hung by then don't show a tooltip
                                Dim rw As DataRow = table.Rows(0)
                                Dim name As String = ""
                                ' The middle name is included only when present. For example, the
                                ' parts "Ann", "", "Lee" give "Ann Lee".
                                If GenericADO.DbStr(rw("MiddleName")) <> "" Then name = GenericADO.DbStr(rw("FirstName")) & " " & _
                                                                                        GenericADO.DbStr(rw("MiddleName")) & " " & _
                                                                                        GenericADO.DbStr(rw("LastName")) _
                                Else name = GenericADO.DbStr(rw("FirstName")) & " " & _
                                            GenericADO.DbStr(rw("LastName"))
                                If name = "" Then Exit Select

                                Dim hungByTip As String
                                ' The tip shows the resolved name in bold, followed by the raw
                                ' BagHungBy value in parentheses.
                                hungByTip = "<div style='margin:1 12'><parm>Hung By <b>" & name & "</b> (" & GenericADO.DbStr(Me.Data(rowIdx).Item("BagHungBy")) & ")</parm></div>"

                                Me.toolTip.IsBalloon = True
                                Me.toolTip.SetToolTip(Me, hungByTip)
                            Case GridSpecialColumnType.BPText
                                ' On a flowsheet form, the blood pressure cell lists every BP
                                ' column that has monitor data. The columns come from the "BP"
                                ' grid definition active as of the flowsheet start and are looked
                                ' up on NrsVitals1. Each entry carries its caption at transfer
                                ' time, its value and its time.
                                If Me.ParentFlowsheetForm IsNot Nothing Then
                                    ' Not in grid definition maker- see if we have a transfer data tooltip to 
                                    ' display
                                    If Me.Modelset(rowIdx).HasMonitorAuditData Then
                                        Dim bp As mdlGridDefinition = FlowsheetGridDefinitions.gridDefinitions("BP")
                                        Dim displayText As String = ""
                                        For Each gcd As mdlGridColumnDefinition In bp.ColumnDefinitionsActiveAsOf(Me.flowsheetStartDateTime)
                                            ' Find the transfer data tooltip for this column, if any
                                            Dim tData As MonitorTransferData.MonitorTransferDataPoint = Me.Modelset(rowIdx).GetMonitorAuditDataForField("NrsVitals1", gcd.DBColumnname)
                                            If tData IsNot Nothing Then
                                                Dim n As String = Me.MonitorTransferDataToolTIpTemplate.Replace("DESCRIPTION", tData.GridCaptionAtTimeOfTransfer & ": " & tData.ValueFromMonitor)
                                                n = n.Replace("DATETIME", tData.DateTimeFromMonitor.ToStrISODateTimeFmt)
                                                displayText = displayText & n
                                            End If
                                        Next

                                        ' The "FROM MONITOR" heading is added only when at least
                                        ' one column had monitor data.
                                        If displayText <> "" Then displayText = "FROM MONITOR: <br>" & displayText
                                        ' Show the collected monitor text in the tooltip
                                        Me.toolTip.IsBalloon = True
                                        Me.toolTip.SetToolTip(Me, displayText)
                                    End If
                                Else
                                    ' See if the amount of text in the cell for a calculated field would be cut off.
                                    Dim gr As Graphics = Me.CreateGraphics()
                                    Dim textWidth As Single = gr.MeasureString(clickColH.CellText(rowIdx), Me.Splits(splitIdx).DisplayColumns(visIdx).Style.Font).Width
                                    gr.Dispose()
                                    Dim cellWidth As Single = Me.Splits(splitIdx).DisplayColumns(visIdx).Width
                                    If textWidth > cellWidth Then
                                        Dim htmlText As String = Me.columnHeaderToolTipTemplate.Replace("DESCRIPTION", clickColH.CellText(rowIdx))
                                        Me.toolTip.IsBalloon = True
                                        Me.toolTip.SetToolTip(Me, htmlText)
                                    End If
                                End If
                        End Select

                    End If
                End If
            End If
        End If
    End Sub

#End Region

End Class


End Namespace
