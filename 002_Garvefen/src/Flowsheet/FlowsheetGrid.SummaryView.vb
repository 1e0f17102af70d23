' Part of the flowsheet grid that turns the current row into a read-only summary when it is
' double-clicked, and that supports editing, hover and graphing. The summary walks each grid
' split, matches it to its split definition, and formats every non-empty column by its column type
' into a SummaryViewBuilder, whose RTF output a modal dialog shows. The other members share the
' same grid state: Data, Modelset, Me.Row, Definition, DEMode and flowsheetStartDateTime. They
' cover a multi-select editor that writes back into the current row, hit-testing used to place the
' hover bar, normalisation of typed times, and per-table graph dialogs.
Option Explicit On
Option Strict On

Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet.NrsVitals
Imports Garvefen.NNM
Imports Garvefen.NNM.modMsgBox

Namespace Flowsheet

    Partial Public Class FlowsheetGrid
        Inherits ISOGrid

        Private Sub FlowsheetGrid_DoubleClick(sender As Object, e As EventArgs) Handles Me.DoubleClick

            ' The summary opens only when every condition holds: the grid is in display mode, has
            ' at least one data row, is not in design mode, and its definition supports the
            ' summary view. Grids whose definition table is IntakeTotals never show it.
            If DEMode = modNNMForms.FormModeEnum.DisplayMode AndAlso (Data IsNot Nothing AndAlso Data.Count <> 0 AndAlso Not InDesignMode) AndAlso Definition.SupportsSummaryView AndAlso Definition.DBTableName <> "IntakeTotals" Then
                ' RowContaining returns -1 when the pointer is not over a data row. A click on a
                ' row other than the current one (Me.Row) also does nothing, so only a
                ' double-click on the selected row opens the summary.
                Dim ClickedRow As Integer = Me.RowContaining(Me.PointToClient(MousePosition).Y)
                If ClickedRow = Me.Row Then
                    Dim sb As New SummaryViewBuilder

                    Dim currentFlowsheet As mdlFlowsheet = Nothing
                    ' When there is no Modelset, currentFlowsheet stays Nothing, and the UpdatedBy
                    ' column later falls back to the plain stored value.
                    If Modelset IsNot Nothing Then currentFlowsheet = Modelset.Item(Me.Row)
                    Dim currentDataRow As DataRowView = Data.Item(Me.Row)

                    sb.AddBoldText("Summary View for entry:  ")

                    ' Each split of the grid becomes one section of the summary: a bold heading,
                    ' one line per non-empty column, then a blank line.
                    For sc = 0 To Splits.Count - 1
                        Dim lcDef As mdlGridSplitDefinition = Nothing
                        ' The definition whose uiSplit has the same hash code as the displayed
                        ' split is taken. The loop does not exit early, so if several match, the
                        ' last one wins. No match means the split is treated as holding
                        ' deactivated columns.
                        For Each splitItem As mdlGridSplitDefinition In Definition.Splits
                            If splitItem.uiSplit.GetHashCode = Splits(sc).GetHashCode Then
                                lcDef = splitItem
                            End If
                        Next

                        If lcDef Is Nothing Then
                            ' The "Deactivated" heading is only written when some columns are
                            ' inactive as of the flowsheet start; otherwise the section gets no
                            ' heading.
                            If Definition.ColumnDefinitionsInactiveAsOf(flowsheetStartDateTime).Count <> 0 Then
                                sb.AddBoldLine("Deactivated")
                            End If
                        Else
                            sb.AddBoldLine(lcDef.uiSplit.Caption)

                        End If

                        Dim SplitColumns As isoCollection(Of mdlGridColumnDefinition)

                        If lcDef Is Nothing Then
                            SplitColumns = Definition.ColumnDefinitionsInactiveAsOf(flowsheetStartDateTime)
                        Else
                            SplitColumns = lcDef.ColumnsAsIsoCollection
                        End If

                        ' Columns are listed in SortOrder, so the summary follows the configured
                        ' column order rather than the on-screen display order.
                        SplitColumns.Sort = "SortOrder"

                        For Each ColDefn As mdlGridColumnDefinition In SplitColumns

                            ' Columns whose value is empty, and columns without a DBColDef,
                            ' produce no line at all. Every branch below can therefore assume a
                            ' non-empty value.
                            If DbStr(currentDataRow.Item(ColDefn.DBColumnname)) <> "" AndAlso ColDefn.DBColDef IsNot Nothing Then

                                Select Case ColDefn.DBColDef.Type

                                    Case modFlowsheetEnums.GridColumnType.SingleSelectList

                                        Select Case ColDefn.DBColumnname

                                            ' Feeding method and delivery mode codes are looked up
                                            ' by their code text through dedicated lookups, not
                                            ' through the Internal id column used by other
                                            ' single-select lists.
                                            Case "MethodID" 'feeding method exception
                                                Dim FeedingMethodCode = DbStr(currentDataRow.Item(ColDefn.DBColumnname))
                                                Dim FeedingMethodDescription = NursingFlowsheetCodes.GetFeedingMethodDescription(FeedingMethodCode)
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ":   " & FeedingMethodDescription & " (" & FeedingMethodCode & ")")

                                            Case "O2Mode", "DeliveryMode" 'MV and iTrend delivery modes exception
                                                Dim DeliveryModeCode = DbStr(currentDataRow.Item(ColDefn.DBColumnname))
                                                Dim DeliveryModeDescription = O2DeliveryModes.GetDeliveryModeDescription(DeliveryModeCode)
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ":   " & DeliveryModeDescription & " (" & DeliveryModeCode & ")")

                                            Case Else
                                                ' Other single-select columns keep the code id in a
                                                ' companion column named "Internal" plus the column
                                                ' name. For example, a column "Position" would read
                                                ' "InternalPosition" as an integer for the
                                                ' description, while the stored display value is
                                                ' shown in brackets.
                                                Dim CodeDescription = NursingFlowsheetCodes.GetDescription(DbInt(currentDataRow.Item("Internal" & ColDefn.DBColumnname)))
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ":   " & CodeDescription & " (" & DbStr(currentDataRow.Item(ColDefn.DBColumnname)) & ")")

                                        End Select

                                    Case modFlowsheetEnums.GridColumnType.MultiSelectList
                                        Dim MultiselectText As String = ""
                                        ' The Internal column holds the list of selected code ids.
                                        ' Each entry returned for it contributes "description
                                        ' (code)", joined through CCM with ", ". When the Internal
                                        ' column is empty, the line shows only the caption.
                                        If DbStr(currentDataRow.Item("Internal" & ColDefn.DBColumnname)).Length > 0 Then
                                            Dim dv As DataView = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(DbStr(currentDataRow.Item("Internal" & ColDefn.DBColumnname)))
                                            For Each drv As DataRowView In dv
                                                MultiselectText = CCM(MultiselectText, DbStr(drv("CodeDescription")) & " (" & DbStr(drv("code")) & ")", ", ")
                                            Next

                                        End If

                                        sb.AddLine(ColDefn.FieldStr("Caption") & ": " & MultiselectText)

                                    Case modFlowsheetEnums.GridColumnType.Date

                                        sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbDate(currentDataRow.Item(ColDefn.DBColumnname)).ToStrISODateFmt)

                                    Case modFlowsheetEnums.GridColumnType.Time

                                        ' For DataTime outside QuickView, the date and time live
                                        ' in separate columns. A "Date:" line is written first.
                                        ' The time shown is DataDate plus the time-of-day of
                                        ' DataTime, so a DataTime holding 14:30 is shown as 14:30
                                        ' on the DataDate day.
                                        If ColDefn.DBColumnname = "DataTime" AndAlso ColDefn.DBTableName <> "QuickView" Then
                                            sb.AddLine("Date: " & DbDate(currentDataRow.Item("DataDate")).ToStrISODateFmt)
                                            sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbDate(currentDataRow.Item("DataDate")).Add(DbDate(currentDataRow.Item("DataTime")).TimeOfDay).ToStrISOTimeFmt)
                                        Else
                                            ' QuickView rows carry a single DataDateTime column,
                                            ' so the "Date:" line is taken from it before the time
                                            ' column is printed.
                                            If ColDefn.DBTableName = "QuickView" Then
                                                sb.AddLine("Date: " & DbDate(currentDataRow.Item("DataDateTime")).ToStrISODateFmt)
                                            End If
                                            sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbDate(currentDataRow.Item(ColDefn.DBColumnname)).ToStrISOTimeFmt)
                                        End If

                                    Case modFlowsheetEnums.GridColumnType.Special
                                        Select Case ColDefn.DBColDef.SpecialType

                                            Case modFlowsheetEnums.GridSpecialColumnType.BPText
                                                ' Only the NrsVitals1 definition formats blood
                                                ' pressure from the whole row. Other tables print
                                                ' the stored text as it is.
                                                If Definition.FieldStr("TableName") = "NrsVitals1" Then
                                                    sb.AddLine(ColDefn.FieldStr("Caption") & ": " & modVitalsFunctions.FormatBPTextForPrint(currentDataRow.Row))
                                                Else
                                                    sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbStr(currentDataRow.Item(ColDefn.DBColumnname)))
                                                End If

                                            Case modFlowsheetEnums.GridSpecialColumnType.ScoreTree
                                                ' Score values are always printed with five decimal
                                                ' places, regardless of the column's
                                                ' NumDecimalPlaces.
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbDbl(currentDataRow.Item(ColDefn.DBColumnname)).ToStrISODecimalPlaces(5))

                                            ' Checklist columns store their selections like
                                            ' multi-select lists, in the Internal companion
                                            ' column, and are printed the same way.
                                            Case modFlowsheetEnums.GridSpecialColumnType.Checklist  'MultiSelectList '(ChecklistText)
                                                Dim MultiselectText As String = ""
                                                If DbStr(currentDataRow.Item("Internal" & ColDefn.DBColumnname)).Length > 0 Then
                                                    Dim dv As DataView = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(DbStr(currentDataRow.Item("Internal" & ColDefn.DBColumnname)))
                                                    For Each drv As DataRowView In dv
                                                        MultiselectText = CCM(MultiselectText, DbStr(drv("CodeDescription")) & " (" & DbStr(drv("code")) & ")", ", ")
                                                    Next

                                                End If

                                                sb.AddLine(ColDefn.FieldStr("Caption") & ": " & MultiselectText)

                                            Case modFlowsheetEnums.GridSpecialColumnType.BreastMilkBarcodeCheck
                                                ' When the barcode check is set, the row's Barcode
                                                ' column is appended to the line. When it is not
                                                ' set, only "No" is shown.
                                                If DbBool(currentDataRow.Item(ColDefn.DBColumnname)) Then
                                                    sb.AddLine(ColDefn.FieldStr("Caption") & ": Yes" & "  Barcode: " & DbStr(currentDataRow.Item("Barcode")))
                                                Else
                                                    sb.AddLine(ColDefn.FieldStr("Caption") & ": No")
                                                End If

                                            Case modFlowsheetEnums.GridSpecialColumnType.LotNumber
                                                ' The lot line carries no column caption. LotNumber1
                                                ' is always printed; LotNumber2 is added through CCM
                                                ' with the ", Lot 2#: " text only when it is not
                                                ' empty.
                                                Dim LotText As String = "Lot 1#: " & DbStr(currentDataRow.Item("LotNumber1"))
                                                If DbStr(currentDataRow.Item("LotNumber2")) <> "" Then
                                                    LotText = CCM(LotText, DbStr(currentDataRow.Item("LotNumber2")), ", Lot 2#: ")
                                                End If
                                                sb.AddLine(LotText)

                                            Case modFlowsheetEnums.GridSpecialColumnType.Diet
                                                ' The diet column holds a formula code, which is
                                                ' resolved to a description and shown as
                                                ' "description (code)".
                                                Dim FormulaCode = DbStr(currentDataRow.Item(ColDefn.DBColumnname))
                                                Dim FormulaDescription = NursingFlowsheetCodes.GetFormulaDescription(FormulaCode)
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ":   " & FormulaDescription & " (" & FormulaCode & ")")

                                            Case modFlowsheetEnums.GridSpecialColumnType.SignedDateTime
                                                If DbStr(currentDataRow.Item(ColDefn.DBColumnname)) <> "" Then
                                                    ' The signed date and time is printed on its own,
                                                    ' without the column caption.
                                                    sb.AddLine(DbDate(currentDataRow.Item(ColDefn.DBColumnname)).ToStrISODateTimeFmt)
                                                End If

                                            Case Else
                                                sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbStr(currentDataRow.Item(ColDefn.DBColumnname)))

                                        End Select

                                    Case modFlowsheetEnums.GridColumnType.Boolean
                                        If DbBool(currentDataRow.Item(ColDefn.DBColumnname)) Then
                                            sb.AddLine(ColDefn.FieldStr("Caption") & ": Yes")
                                        Else
                                            sb.AddLine(ColDefn.FieldStr("Caption") & ": No")
                                        End If

                                    Case modFlowsheetEnums.GridColumnType.Number
                                        Dim ValueRangeSuffix As String = ""
                                        ' Range warnings are added only when the
                                        ' SummaryShowValueRangeWarnings configuration item is
                                        ' true. GetValueRange classifies the value, and any class
                                        ' other than Normal looks up the range row to quote the
                                        ' limit that was crossed.
                                        If CBool(NNM.NNMConfig.NNMConfigItem("SummaryShowValueRangeWarnings")) Then
                                            Dim ValueIsOutOfRange = NNMDataRangeChecking.GetValueRange(ColDefn.DBTableName, ColDefn.DBColumnname, DbDbl(currentDataRow.Item(ColDefn.DBColumnname)))
                                            If ValueIsOutOfRange <> ValueRangeEnum.Normal Then
                                                Dim rowMDR = NNMDataRangeChecking.GetmdlDataRange(ColDefn.DBTableName, ColDefn.DBColumnname)
                                                Select Case ValueIsOutOfRange
                                                    Case ValueRangeEnum.CriticalLowerLimit
                                                        ' Example: with a critical lower limit of 10 and a
                                                        ' value of 8, the suffix reads " ** Less than the
                                                        ' Critical Lower limit of 10 ** ", appended after
                                                        ' the formatted number.
                                                        ValueRangeSuffix = " ** Less than the Critical Lower limit of " & rowMDR.FieldDouble("CriticalLowerLimit") & " ** "

                                                    Case ValueRangeEnum.WarningLowerLimit
                                                        ValueRangeSuffix = " ** Less than the Warning Lower limit of " & rowMDR.FieldDouble("WarningLowerLimit") & " ** "

                                                    Case ValueRangeEnum.WarningUpperLimit
                                                        ValueRangeSuffix = " ** Greater than the Warning Upper limit of " & rowMDR.FieldDouble("WarningUpperLimit") & " ** "

                                                    Case ValueRangeEnum.CriticalUpperLimit
                                                        ValueRangeSuffix = " ** Greater than the Critical Upper limit of " & rowMDR.FieldDouble("CriticalUpperLimit") & " ** "

                                                End Select

                                            End If

                                        End If

                                        ' Numbers are rounded to the column definition's
                                        ' NumDecimalPlaces before any range suffix is added.
                                        sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbDbl(currentDataRow.Item(ColDefn.DBColumnname)).ToStrISODecimalPlaces(ColDefn.DBColDef.FieldInt("NumDecimalPlaces")) & ValueRangeSuffix)

                                    Case Else
                                        ' The column name is compared in lower case. When a
                                        ' flowsheet model exists, its UpdatedByFullName is shown
                                        ' with the stored user value in brackets, and the caption
                                        ' is passed as the first argument of AddPartialBoldLine.
                                        If ColDefn.DBColumnname.ToLower = "updatedby" AndAlso currentFlowsheet IsNot Nothing Then
                                            sb.AddPartialBoldLine(ColDefn.FieldStr("Caption") & ": ", currentFlowsheet.FieldStr("UpdatedByFullName") & " (" & DbStr(currentDataRow.Item(ColDefn.DBColumnname)) & ")")
                                        Else
                                            sb.AddLine(ColDefn.FieldStr("Caption") & ": " & DbStr(currentDataRow.Item(ColDefn.DBColumnname)))
                                        End If

                                End Select

                            End If

                        Next

                        sb.AddLine("")

                    Next

                    ' The long-comments line is added only when the data table has a LongComments
                    ' column and the current row has text in it.
                    If Data.Table.Columns.Contains("LongComments") AndAlso DbStr(currentDataRow.Item("LongComments")) <> "" Then
                        sb.AddPartialBoldLine("Comments: ", DbStr(currentDataRow.Item("LongComments")))
                    End If

                    ' Inside an event flowsheet form, monitor audit data is gathered from every
                    ' entry in the model manager's current collection, not only the clicked row.
                    ' Each entry with a non-empty MonitorAudit adds its own heading and list.
                    ' Otherwise only the current row's audit is used.
                    If ParentEventFlowsheetForm IsNot Nothing Then

                        For Each modelsetDataRow In ParentEventFlowsheetForm.modelMgr.CurrentModelCollection.Values
                            With modelsetDataRow.DrEntry
                                If .Table.Columns.Contains("MonitorAudit") AndAlso DbStr(.Item("MonitorAudit")) <> "" Then
                                    sb.AddLine("")
                                    sb.AddBoldLine("DATA TRANSFERRED FROM MONITORS INTERFACE")

                                    ' The audit text is parsed by MonitorTransferData, and each
                                    ' transferred item writes one summary line.
                                    Dim mtd As New MonitorTransferData(DbStr(.Item("MonitorAudit")))
                                    For Each mp In mtd.MonitorDataTransferred
                                        sb.AddLine(mp.ToStringForSummaryView)
                                    Next

                                End If

                            End With

                        Next

                    Else

                        If currentDataRow.DataView.Table.Columns.Contains("MonitorAudit") AndAlso DbStr(currentDataRow.Item("MonitorAudit")) <> "" Then
                            sb.AddLine("")
                            sb.AddBoldLine("DATA TRANSFERRED FROM MONITORS INTERFACE")

                            Dim mtd As New MonitorTransferData(DbStr(currentDataRow.Item("MonitorAudit")))
                            For Each mp In mtd.MonitorDataTransferred
                                sb.AddLine(mp.ToStringForSummaryView)
                            Next
                        End If

                    End If

                    ' The dialog is modal and disposed when the Using block ends. Its header is
                    ' the definition caption. When that caption is empty, the header falls back to
                    ' the caption of the parent form's selected tab, read from the tab's
                    ' mdlTabDefinition tag.
                    Using frm As New frmFlowsheetSummaryView(sb.ToRTFStringForTextbox)
                        frm.HeaderText = Definition.FieldStr("Caption")

                        If frm.HeaderText = "" AndAlso ParentFlowsheetForm IsNot Nothing Then
                            frm.HeaderText = DirectCast(ParentFlowsheetForm.tabFSTabs.SelectedTab.Tag, mdlTabDefinition).FieldStr("Caption")
                        End If

                        frm.ShowDialog()
                    End Using

                End If

            End If

        End Sub

        ''' <summary>
        ''' In preview mode, column drag-moves are cancelled so the layout cannot change.
        ''' </summary>
        Private Sub FlowsheetGrid_ColMove(sender As Object, e As ColMoveEventArgs) Handles Me.ColMove
            If InPreviewMode Then
                e.Cancel = True
            End If
        End Sub


        ''' <summary>
        ''' Opens the multi-select picker for a column and writes both results back only when the
        ''' user confirms with OK. The display text goes to the column and the selected ids to its
        ''' "Internal" companion. With a Modelset the values go into Modelset.CurrentEntry;
        ''' otherwise they go directly into the data row at Me.Row. Cancelling leaves the row
        ''' untouched.
        ''' </summary>
        Private Sub MultiSelectButtonClicked(e As mdlGridColumnDefinition)
            Using frm As New FrmFlowsheetMultiSelect

                SetupMultiselectScreen(frm, e)
                toolTip.Hide()

                If frm.ShowDialog = DialogResult.OK Then
                    If Modelset IsNot Nothing Then
                        Modelset.CurrentEntry.Item(e.DBColumnname) = frm.DisplayText
                        Modelset.CurrentEntry.Item("Internal" & e.DBColumnname) = frm.SelectedInternalValues

                    Else
                        Data.Item(Me.Row).Item(e.DBColumnname) = frm.DisplayText
                        Data.Item(Me.Row).Item("Internal" & e.DBColumnname) = frm.SelectedInternalValues

                    End If
                End If
            End Using

        End Sub

        ''' <summary>
        ''' The picker starts from the ids already stored in the current grid row's Internal column,
        ''' so previous selections appear pre-selected. The caption joins the column's PrintLabel
        ''' with the infant's full name. In design mode a fixed text is used in place of the name.
        ''' </summary>
        Private Sub SetupMultiselectScreen(ByRef frm As FrmFlowsheetMultiSelect, e As mdlGridColumnDefinition)
            frm.DEMode = DEMode
            frm.FlowsheetListCode = e.DBColDef.FieldStr("FlowsheetListCode")
            frm.SelectedInternalValues = DbStr(Data.Item(Me.Row).Item("Internal" & e.DBColumnname))
            If Not InDesignMode Then
                frm.FormCaption = e.DBColDef.FieldStr("PrintLabel") & " - " & Infant.FullName
            Else
                frm.FormCaption = e.DBColDef.FieldStr("PrintLabel") & " - Garvefen, Baby Boy"
            End If

            frm.ColumnHeader = e.DBColDef.FieldStr("PrintLabel")

        End Sub

        ''' <summary>
        ''' Returns the display column index, within the given split, of the first visible column
        ''' whose cell bounds on TestRow span posX. Both edges count, so a point on a shared edge
        ''' goes to the left-hand column. A split index out of range, an exception from
        ''' GetCellBounds, or no matching column all give -1.
        ''' </summary>
        Private Function FindColContainingPointInSplit(posX As Integer, splitIndex As Integer, TestRow As Integer) As Integer
            If splitIndex < 0 OrElse splitIndex >= Splits.Count Then
                Return -1

            Else
                Dim tmpRectangle As Rectangle
                With Splits.Item(splitIndex)
                    For Col As Integer = 0 To .DisplayColumns.Count - 1
                        If .DisplayColumns.Item(Col).Visible Then
                            Try
                                tmpRectangle = .GetCellBounds(TestRow, Col)
                                If tmpRectangle.Left <= posX AndAlso posX <= tmpRectangle.Right Then
                                    Return Col
                                End If
                            Catch ex As Exception
                                Return -1
                            End Try
                        End If
                    Next
                End With
                Return -1

            End If

        End Function

        Private Sub FindSplitRowAndColNumber(pos As Point, ByRef splitIndex As Integer, ByRef rowIndex As Integer, ByRef colIndex As Integer)

            'This sub find the split, row and column containing the point given (pos) - using the split and row given  

            Dim colNumber As Integer = Me.ColContaining(pos.X)
            ' These are the grid's own hit tests. Any of them can return -1 when the point is
            ' outside rows, columns or splits.
            Dim rowNumber As Integer = Me.RowContaining(pos.Y)
            Dim splitNumber As Integer = Me.SplitContaining(pos.X, pos.Y)

            ' When no split or column was found, the raw hit-test values are returned unchanged,
            ' including any -1.
            If splitNumber <> -1 AndAlso colNumber <> -1 Then

                'Set testRow so that it can be set to n<n<MaxRow, 
                'the RowContaining function may return -1 if the point sent in was in the scroller or row header. 
                Dim testRow As Integer = rowNumber

                ' A -1 row means the point lies in a header or scroll area. Cell bounds still need
                ' a real row, so the first visible row is used for the column search. With Data =
                ' Nothing, all three outputs are -1. When Data has zero rows, testRow stays -1.
                If testRow = -1 Then
                    If Me.Data Is Nothing Then
                        splitIndex = -1
                        rowIndex = -1
                        colIndex = -1
                        Exit Sub
                    ElseIf Me.Data.Count > 0 Then
                        testRow = Me.FirstRow
                    End If
                End If

                'Finding the col containing point given is complicated due to colContaining function ignoring edges due to IsCellPartiallyVisible
                '-The colNumber found by FindColContainingPointInSplit is used if the col was found otherwise determine the 
                'correct split with splitContaining function and re-test for the col.
                Dim newColNumber As Integer = FindColContainingPointInSplit(pos.X, splitNumber, testRow)
                ' If the point is not inside a column of the reported split, it is tested against
                ' the next split, since the point may sit just past a splitter. If found there,
                ' both split and column move to it.
                If newColNumber > -1 Then
                    colNumber = newColNumber
                Else
                    newColNumber = FindColContainingPointInSplit(pos.X, splitNumber + 1, testRow)
                    If newColNumber > -1 Then
                        splitNumber = splitNumber + 1
                        colNumber = newColNumber
                    End If
                End If

                'Ensure that the end of the split is not between splits on the foot of the grid (because of the moving of the splitters) 
                If Splits.Item(splitNumber).DisplayColumns.Count <= colNumber Then
                    colNumber = 0
                End If

            End If

            ' rowIndex receives the original hit-test row, not testRow, so callers still see -1
            ' for header or scroll areas.
            splitIndex = splitNumber
            rowIndex = rowNumber
            colIndex = colNumber

        End Sub


        ''' <summary>
        ''' Timer-driven check that places the hover bar. The timer is stopped first and restarted
        ''' whenever the bar is not shown, so the check keeps polling until the pointer reaches a
        ''' qualifying cell.
        ''' </summary>
        Private Sub Showhover()
            Dim richTextBounds As Rectangle
            Dim pos As Point

            hoverTimer.Stop()

            If HoverBar Is Nothing OrElse Me.IsDisposed Then Exit Sub

            pos = MousePosition
            pos = Me.PointToClient(pos)

            Dim iSplit As Integer, iRow As Integer, iCol As Integer
            FindSplitRowAndColNumber(pos, iSplit, iRow, iCol)

            ' The bar applies only in new-entry mode, on the current row. AndAlso binds tighter
            ' than OrElse, so the bar is shown for either the first column of the first split or
            ' the last display column of the last split.
            If Me.DEMode = modNNMForms.FormModeEnum.NewEntryMode AndAlso iRow = Me.Row AndAlso iCol <> -1 Then
                If iSplit = 0 AndAlso iCol = 0 OrElse (iSplit = Splits.Count - 1 AndAlso iCol = Splits.Item(Splits.Count - 1).DisplayColumns.Count - 1) Then
                    HoverBar.Visible = True
                    HoverBar.Show()

                Else
                    hoverTimer.Start()
                    Exit Sub
                End If

                richTextBounds = Me.Splits(iSplit).GetCellBounds(iRow, iCol)
                Dim p As Point
                ' Below the first cell the bar is left-aligned; below the last cell its right edge
                ' is aligned with the cell's right edge.
                If iSplit = 0 AndAlso iCol = 0 Then
                    p = New Point(richTextBounds.Left, richTextBounds.Bottom)
                Else
                    p = New Point(richTextBounds.Right - HoverBar.Width, richTextBounds.Bottom)
                End If

                ' The cell point is in grid client coordinates. It is converted to screen
                ' coordinates and then to the hover bar's parent, because the bar may sit in a
                ' different container.
                HoverBar.Location = HoverBar.Parent.PointToClient(Me.PointToScreen(p))

            Else
                hoverTimer.Start()

            End If

        End Sub


        'Should be called BEFORE we test for valid time. If valid a valid time or date, this method makes no change
        'Will do the following things:
        '  convert 4 digit string  0130 as a time of 1:30 --> 01:30
        '  convert 3 digit string  934 as a time of 9:34 --> 09:34
        '  strings with a colon but missing the leading 0, i.e. 9:32 --> 09:32
        Private Sub TryToFixTime(ByRef enteredTime As Object)
            ' Values that already parse as dates or times are left untouched. Values without a
            ' colon are handled only when the trimmed length is 3 or 4; any other length passes
            ' through unchanged. Whatever value is passed in, a rewritten result is a String.
            If Not IsDate(enteredTime) Then
                If Not enteredTime.ToString.Contains(":") Then
                    'Not a date object AND doesn't contain ":"
                    'Test for 3 or 4 numbers.
                    Select Case enteredTime.ToString.Trim.Length
                        Case 3  'value should could be a time, i.e 934 (934 = 09:34)
                            ' Example: "934" becomes "0" plus "9", then ":", then "34", giving
                            ' "09:34".
                            enteredTime = "0" & enteredTime.ToString.Trim.Substring(0, 1) & ":" & enteredTime.ToString.Trim.Substring(1, 2)

                        Case 4  'value should could be a time, i.e 0934 (0934 = 09:34)
                            ' Example: "0130" is split after two characters into "01" and "30",
                            ' giving "01:30".
                            enteredTime = enteredTime.ToString.Trim.Substring(0, 2) & ":" & enteredTime.ToString.Trim.Substring(2, 2)

                    End Select
                Else
                    'Contains ":", Missing a leading 0
                    enteredTime = "0" & enteredTime.ToString
                End If

            End If
        End Sub


    ''' <summary>
    ''' Shows a modal graph of one column unless this is the import-from-monitors grid or graphing
    ''' is disabled. Each table is graphed against its own date-time column, using a snapshot of the
    ''' grid data from Data.ToTable. Wounds only show a message.
    ''' </summary>
    Private Sub GraphColumn(tableName As String, columnName As String, columnDescription As String)
      toolTip.Hide()

      If Not IsImportFromMonitorsGrid AndAlso Not DisableGraphing Then
        'Before calling, ensure that the grid data is not deactive or null

        If tableName = "IntakeTotals" Then
          Using frmIntakeTotalsGraph As New frmSimpleGraph("IntakeDateTime", columnName, columnDescription, Infant, flowsheetStartDateTime, flowsheetEndDateTime, Data.ToTable)
            frmIntakeTotalsGraph.ShowDialog()
          End Using

        ElseIf tableName = "NrsIVEntries" Then
          Using frmSimpleGraphIVs As New frmSimpleGraph("SortDateTime", columnName, columnDescription, Infant, flowsheetStartDateTime, flowsheetEndDateTime, Data.ToTable)
            frmSimpleGraphIVs.ShowDialog()
          End Using

        ElseIf tableName = "QuickView" Then
          Using frmSimpleGraphQuickView As New frmSimpleGraph("DataDateTime", columnName, columnDescription, Infant, flowsheetStartDateTime, flowsheetEndDateTime, Data.ToTable)
            frmSimpleGraphQuickView.ShowDialog()
          End Using

        ElseIf tableName = "NrsWounds" Then
          MsgBox("Wounds values are not graphable", vbOKOnly, "Error")

        ElseIf tableName = "LabsView" Then
          Dim tempDataTable As DataTable = Data.ToTable
          ' The LabsView snapshot gets a computed Decimal column, "GraphCol", whose expression
          ' references the chosen column in brackets. The graph then reads numeric values under a
          ' fixed name.
          tempDataTable.Columns.Add("GraphCol", GetType(Decimal), "[" & columnName & "]")
          Using frmLabsViewGraph As New frmSimpleGraph("DataDateTime", "GraphCol", columnDescription, Infant, flowsheetStartDateTime, flowsheetEndDateTime, tempDataTable)
            frmLabsViewGraph.ShowDialog()
          End Using

        Else
          ' The remaining tables use frmGraph with separate DataDate and DataTime columns. The
          ' split flag is true for tables whose name starts with "Nrs" and for
          ' InfantO2TherapyRunDetails. NrsIVEntries and NrsWounds are handled earlier and never
          ' reach this branch.
          Dim splitDateTimeCols = CBool(IIf(tableName.StartsWith("Nrs") OrElse tableName = "InfantO2TherapyRunDetails", True, False))
          Using frmGraph As New frmGraph(tableName, columnName, "DataDate", "DataTime", columnDescription, Infant, flowsheetStartDateTime, flowsheetEndDateTime, splitDateTimeCols)
            frmGraph.ShowDialog()
          End Using

        End If

      End If

    End Sub

        Friend Sub RebindGrid()
            'Used to rebind the grid to its data after it has been set to null.
            Me.DataSource = Data
        End Sub

    End Class



End Namespace
