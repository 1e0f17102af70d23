#Region " Imports "

Imports C1.Win.C1TrueDBGrid
Imports System.Math
Imports Garvefen.NNM

#End Region

Namespace Flowsheet

Partial Public Class FlowsheetGrid
    Inherits ISOGrid

#Region " Constants "
    Private Const FONT_SIZE As Single = 8.25
    Private Const FONT_FAMILY As String = "MS Sans Serif"
    Private Const CAPTION_FONT_SIZE As Single = 10
#End Region

#Region " Property Variables "
#End Region

    ''' <summary>
    ''' Sets each column's width between its MinWidth and MaxWidth, scaled by zoom, so that the
    ''' columns fill the width left after the grid's own borders, dividers and scroll bar.
    ''' </summary>
    Private Sub CalculateColumnWidths()

        ' Start from whichever is larger, the control's own width or MaxWidth.
        Dim w As Integer = Math.Max(Me.Width, Me.MaxWidth)
        Dim totalProportion As Integer = 0
        Dim totalMinWidth As Integer = 0
        Dim columns As New List(Of mdlGridColumnDefinition)

        For Each column As mdlGridColumnDefinition In Me.Definition.ColumnDefinitionsActiveAsOf(Me.flowsheetStartDateTime)
            Try

                '           These columns will not be displayed on the screen, thus set their column width to 0  
                If Me.IsOnFlowsheet AndAlso Me.Definition.DBTableName = "O2View" AndAlso column.DBColumnname = "DataDate" Then
                    column.MyWidthCalculatedAndAssignedByUIGrid = 0
                    Continue For
                End If

                ' Each column's value is scaled by zoom and rounded before it is added, so a
                ' Proportion of 75 at zoom 1.25 adds 94.
                totalProportion += CInt(column.FieldInt("Proportion") * Me.CurrentZoom)
                totalMinWidth += CInt(column.FieldInt("MinWidth") * Me.CurrentZoom)
                column.MyWidthCalculatedAndAssignedByUIGrid = CInt(column.FieldInt("Proportion") * Me.CurrentZoom)
                ' Only the columns in this list take part in widening or narrowing below. The
                ' hidden DataDate column is never added.
                columns.Add(column)

            Catch

            End Try

        Next

        For Each column As mdlGridColumnDefinition In Me.Definition.ColumnDefinitionsInactiveAsOf(Me.flowsheetStartDateTime)
            Try
                totalProportion += CInt(column.FieldInt("Proportion") * Me.CurrentZoom)
                totalMinWidth += CInt(column.FieldInt("MinWidth") * Me.CurrentZoom)
                column.MyWidthCalculatedAndAssignedByUIGrid = CInt(column.FieldInt("Proportion") * Me.CurrentZoom)
                columns.Add(column)
            Catch

            End Try
        Next

        '       The Grid's Width property is overridden by the Flowsheet by setting this object's MaxWidth property.  If we are
        '       in design mode and not previewing the flowsheet, then we don't know what MaxWidth is, so set it from the proportions
        '       then store for other components outside of the designer
        If Me.InDesignMode AndAlso Not Me.InPreviewMode Then
            w = totalProportion
            Me.MaxWidth = w
        End If

        Dim extraPixelsUsedByTheGrid As Integer = 0

        extraPixelsUsedByTheGrid += Me.RecordSelectorWidth
        extraPixelsUsedByTheGrid += (Me.Definition.Splits.Count - 1) * Me.SplitDividerSize.Width    '       One pixel used per split divider
        extraPixelsUsedByTheGrid += Me.VScrollBar.Width                                              '       One vertical scroll bar
        ' This count includes the hidden DataDate column even though its width is 0.
        extraPixelsUsedByTheGrid += Me.Definition.ColumnDefinitionsActiveAsOf(Me.flowsheetStartDateTime).Count         '       One pixel per active column
        extraPixelsUsedByTheGrid += CInt(4 * Me.Definition.Splits.Count * Me.CurrentZoom) '       3 pixels for cell's margins and another for the border

        If HasInactiveColumns(Me.flowsheetStartDateTime) Then
            extraPixelsUsedByTheGrid += 1 * Me.SplitDividerSize.Width   '       One pixel for the split divider
            extraPixelsUsedByTheGrid += CInt(4 * Me.CurrentZoom)        '       3 pixels for cell's margins and another for the border
            extraPixelsUsedByTheGrid += Me.Definition.ColumnDefinitionsInactiveAsOf(Me.flowsheetStartDateTime).Count     '       One pixel per inactive column
        End If

        '       Widen the component if we are designing it so that it is as wide as the columns currently desire to be.
        If Not InDesignMode OrElse InPreviewMode Then
            w -= extraPixelsUsedByTheGrid
        Else
            Me.MaxWidth += extraPixelsUsedByTheGrid
        End If

        ' In design mode outside preview, w equals totalProportion, so this narrowing branch is
        ' the only one that can run there.
        If w < totalMinWidth Then   '       We are making everything as narrow as we can
            For Each column As mdlGridColumnDefinition In Me.Definition.ColumnDefinitionsActiveAsOf(Me.flowsheetStartDateTime)

                '               These columns will not be displayed on the screen, thus set their column width to 0
                If Me.IsOnFlowsheet AndAlso Me.Definition.DBTableName = "O2View" AndAlso column.DBColumnname = "DataDate" Then
                    column.MyWidthCalculatedAndAssignedByUIGrid = 0
                    Continue For
                End If

                column.MyWidthCalculatedAndAssignedByUIGrid = CInt(column.FieldInt("MinWidth") * Me.CurrentZoom)
            Next
            '       We no longer reset the inactive columns to their minimum width
        ElseIf w > totalProportion Then
            '       try to make everything as wide as possible by adding one pixel to each column until we
            '       reach it's maximum allowed width (or until we run out of pixels.
            Dim remaining As Integer = w - totalProportion
            ' Spare pixels go out one at a time from the last column backwards, so with 3 spare
            ' pixels and 5 columns only the last 3 columns grow. The loop ends when the pixels run
            ' out or every column has reached MaxWidth, and any pixels left over stay unused.
            Do
                Dim col As Integer
                For col = columns.Count - 1 To 0 Step -1

                    If columns(col).MyWidthCalculatedAndAssignedByUIGrid < CInt(columns(col).FieldInt("MaxWidth") * Me.CurrentZoom) Then
                        columns(col).MyWidthCalculatedAndAssignedByUIGrid += 1
                        remaining -= 1
                    Else
                        ' Removing while walking backwards keeps the indexes of the columns not
                        ' yet visited valid in this pass.
                        columns.RemoveAt(col)
                    End If

                    If remaining = 0 Then Exit Do

                Next
            Loop While columns.Count > 0 AndAlso remaining > 0
        ElseIf w < totalProportion Then
            '       Make things as narrow as possible by subtracting one pixel from each column
            '       until we reach their minimum widths.
            Dim need As Integer = totalProportion - w
            While columns.Count > 0 AndAlso need > 0
                Dim col As Integer
                ' Pixels are taken from the last column first. When every column is at MinWidth
                ' the loop ends, even if the columns together are still wider than w.
                For col = columns.Count - 1 To 0 Step -1

                    If columns(col).MyWidthCalculatedAndAssignedByUIGrid > CInt(columns(col).FieldInt("MinWidth") * Me.CurrentZoom) Then
                        columns(col).MyWidthCalculatedAndAssignedByUIGrid -= 1
                        need -= 1
                    Else
                        columns.RemoveAt(col)
                    End If

                    If need = 0 Then Exit While

                Next
            End While
        End If

    End Sub

    Private Sub CalculateSplitWidths()

        For Each split As mdlGridSplitDefinition In Me.Definition.SplitsForGridRendering(Me.flowsheetStartDateTime)
            ' Widths are added with +=, so without this reset a second call would add onto the
            ' previous total.
            split.MyWidthCalculatedAndAssignedByUIGrid = 0  '   Reset for reassignments
            For Each column As mdlGridColumnDefinition In split.ColumnDefinitionsActiveAsOf(Me.flowsheetStartDateTime)

                split.MyWidthCalculatedAndAssignedByUIGrid += column.MyWidthCalculatedAndAssignedByUIGrid
            Next

            If split.IsInactiveSplit Then

                '   Add the widths of the inactive columns
                If Me.Definition.ColumnDefinitionsInactiveAsOf(Me.flowsheetStartDateTime).Count > 0 Then
                    For Each column As mdlGridColumnDefinition In Me.Definition.ColumnDefinitionsInactiveAsOf(Me.flowsheetStartDateTime)
                        split.MyWidthCalculatedAndAssignedByUIGrid += column.MyWidthCalculatedAndAssignedByUIGrid
                    Next
                End If
            End If

            '   Add one pixel per column
            If split.IsInactiveSplit Then
                ' The inactive split counts the inactive columns instead of its own Columns
                ' collection.
                split.MyWidthCalculatedAndAssignedByUIGrid += Me.Definition.ColumnDefinitionsInactiveAsOf(Me.flowsheetStartDateTime).Count
            Else
                split.MyWidthCalculatedAndAssignedByUIGrid += split.Columns.Count
            End If

            '   The last split, or the inactive split if there is one, carries the vertical scroll bar
            If (split.FieldInt("SortOrder") = Me.Definition.Splits.Count AndAlso Not Me.HasInactiveColumns(Me.flowsheetStartDateTime)) OrElse (Me.HasInactiveColumns(Me.flowsheetStartDateTime) AndAlso split.IsInactiveSplit) Then
                split.MyWidthCalculatedAndAssignedByUIGrid += Me.VScrollBar.Width
            End If

            '   If it's not split 1, then add in an additional pixel for the Grid split divider
            If split.FieldInt("SortOrder") <> 1 Then
                split.MyWidthCalculatedAndAssignedByUIGrid += Me.SplitDividerSize.Width
                'A DBTrueGrid also adds in a two pixel border around each cell so that the cell contents are not too close to the end of the cell.
                'so add the cell's margins and the border
                split.MyWidthCalculatedAndAssignedByUIGrid += (4)
            End If

            ' Only the first split carries the record selector, plus one pixel.
            If split.FieldInt("SortOrder") = 1 Then
                split.MyWidthCalculatedAndAssignedByUIGrid += Me.RecordSelectorWidth
                split.MyWidthCalculatedAndAssignedByUIGrid += 1
            End If

        Next

    End Sub

    ''' <summary>
    ''' Must run after CalculateSplitWidths, because it sums the split widths.
    ''' </summary>
    Private Sub CalculateGridWidth()
        Me.Definition.MyWidthCalculatedAndAssignedByUIGrid = 0
        For Each split As mdlGridSplitDefinition In Me.Definition.SplitsForGridRendering(Me.flowsheetStartDateTime)
            Me.Definition.MyWidthCalculatedAndAssignedByUIGrid += split.MyWidthCalculatedAndAssignedByUIGrid
        Next
        ' Total grid width is the sum of the split widths plus 2.
        Me.Definition.MyWidthCalculatedAndAssignedByUIGrid += 2  '   Pick up right side border line
        ' The reported width never exceeds MaxWidth, even when the splits add up to more.
        If Me.Definition.MyWidthCalculatedAndAssignedByUIGrid > Me.MaxWidth Then
            Me.Definition.MyWidthCalculatedAndAssignedByUIGrid = Me.MaxWidth
        End If

    End Sub

    Public Sub ResizeGrid()
        Me.CalculateWidths()
    End Sub

    Private Function HasInactiveColumns(ByVal asOfDate As Date) As Boolean

        If Me.Definition.ColumnDefinitionsInactiveAsOf(asOfDate).Count > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Sub WrapRowsBasedOnSplit(splitIndexToWrap As Integer)

        For Each c As C1.Win.C1TrueDBGrid.C1DisplayColumn In Me.Splits(splitIndexToWrap).DisplayColumns
            c.Style.VerticalAlignment = AlignVertEnum.Top
            c.Style.Trimming = StringTrimming.EllipsisCharacter

            c.Style.WrapText = True
        Next

        ' Each row must be allowed its own height, or the per-row heights set below could not
        ' differ.
        Me.AllowRowSizing = RowSizingEnum.IndividualRows

        Dim S As C1.Win.C1TrueDBGrid.Split = Me.Splits(splitIndexToWrap)

        '       Let it size appropriately to the text in the cell and then make sure that the cell is
        '       at least the size of the grid's default row height
        For RowNumber As Integer = 0 To S.Rows.Count - 1
            S.Rows(RowNumber).AutoSize()
            ' AutoSize can make a row shorter than the default. If AutoSize gives 12 and RowHeight
            ' is 17, the row stays at 17.
            S.Rows(RowNumber).Height = Max(S.Rows(RowNumber).Height, Me.RowHeight)
        Next

        S = Nothing

    End Sub

    Private Sub GetColumnOrder()
        Dim orderFound As Boolean = False
        With Me.Definition.ColumnOrders.DataView
            ' The first filter to find a row decides: the user's own order, then the staff type's,
            ' then the default. Only the first matching row is used.
            .RowFilter = "OrderType = " & GenericADO.SQLInt(modFlowsheetEnums.ColumnOrderType.Personal) & " AND Modifier = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID)
            If .Count > 0 Then
                Me.CurrentColumnOrder = Me.Definition.ColumnOrders.FindByKeys(GenericADO.DbInt(.Item(0).Item("ColumnOrderID")))
                orderFound = True
            End If
            .RowFilter = ""

            .RowFilter = "OrderType = " & GenericADO.SQLInt(modFlowsheetEnums.ColumnOrderType.StaffType) & " AND Modifier = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.StaffTypeID)
            If .Count > 0 AndAlso Not orderFound Then
                Me.CurrentColumnOrder = Me.Definition.ColumnOrders.FindByKeys(GenericADO.DbInt(.Item(0).Item("ColumnOrderID")))
                orderFound = True
            End If

            .RowFilter = "OrderType = " & GenericADO.SQLInt(modFlowsheetEnums.ColumnOrderType.Default)
            If .Count > 0 AndAlso Not orderFound Then
                Me.CurrentColumnOrder = Me.Definition.ColumnOrders.FindByKeys(GenericADO.DbInt(.Item(0).Item("ColumnOrderID")))
            End If
            ' Clear the filter so other users of this DataView see every row.
            .RowFilter = ""
        End With
    End Sub

    Public Sub ApplyColumnOrder(ByVal colOrder As mdlColumnOrder)
        ' ColOrder is a comma-separated list of column keys. Each split numbers its own matching
        ' columns from 1 in list order, and names missing from a split are skipped. With "B,A,C"
        ' and a split holding only A and C, A gets 1 and C gets 2. Columns not named keep their
        ' previous SortOrder.
        Dim cols() As String = colOrder.FieldStr("ColOrder").Split(","c)
        Dim sort As Integer

        For Each s As mdlGridSplitDefinition In Me.Definition.Splits
            sort = 1
            For col As Integer = 0 To cols.Count - 1
                If s.Columns(cols(col)) IsNot Nothing Then
                    s.Columns(cols(col)).FieldInt("SortOrder") = sort
                    sort += 1
                End If
            Next
        Next
        Me.CurrentColumnOrder = colOrder
        ' Before the grid is built and added to the form, only the stored order and the SortOrder
        ' values change.
        If Me.HasBeenBuiltAndAddedToForm Then Me.RedrawGrid()
    End Sub

    Private Sub SetupGridStyle()

        Me.VisualStyle = VisualStyle.Office2010Blue

        Me.Style.Font = New System.Drawing.Font(Me.Styles.Item("Normal").Font.FontFamily, FONT_SIZE * Me.CurrentZoom)
        Me.Font = New System.Drawing.Font(FONT_FAMILY, FONT_SIZE * Me.CurrentZoom)
        Me.RowHeight = CInt(ROW_HEIGHT * Me.CurrentZoom)
        ' Unlike the row height, the record selector width is not scaled by zoom.
        Me.RecordSelectorWidth = RECORD_SELECTOR_WIDTH
        ' The width calculations add SplitDividerSize.Width once per divider, so this is one pixel
        ' per divider.
        Me.SplitDividerSize = New System.Drawing.Size(1, 1)

        '       HEADING
        With Me.HeadingStyle
            .HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Top
            .WrapText = True
            .BackColor = CAPTION_BACK_COLOR
        End With
        '       RECORD SELECTOR
        Me.RecordSelectorStyle.BackColor = System.Windows.Forms.Control.DefaultBackColor

        '     CAPTION
        Me.CaptionStyle.Font = New System.Drawing.Font(FONT_FAMILY, CAPTION_FONT_SIZE, FontStyle.Bold)
        Me.CaptionStyle.ForeColor = System.Drawing.Color.Black
        Me.CaptionStyle.BackColor = CAPTION_BACK_COLOR
        Me.CaptionStyle.BackColor2 = CAPTION_BACK_COLOR
        Me.CaptionStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
        Me.CaptionStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Top
        '       ODD AND EVEN rows
        Me.OddRowStyle.BackColor = ODD_ROW_BACK_COLOR
        Me.OddRowStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Top

        Me.EvenRowStyle.BackColor = EVEN_ROW_BACK_COLOR
        Me.EvenRowStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Top

        '       HIGHLIGHTED ROW
        Me.HighLightRowStyle.BackColor = HIGHLIGHTED_ROW_BACK_COLOR
        Me.HighLightRowStyle.ForeColor = HIGHLIGHTED_ROW_FORE_COLOR

        ' With no caption text, the caption bar is hidden by giving it zero height.
        If Me.Definition.FieldStr("Caption") = "" Then
            Me.CaptionHeight = 0
        End If

    End Sub

    Private Sub SetupSplitStyle(ByRef s As C1.Win.C1TrueDBGrid.Split)

        With s

            .HeadingStyle.Font = New System.Drawing.Font(Me.Styles.Item("Heading").Font.FontFamily, FONT_SIZE * Me.CurrentZoom)
            ' Heights scale with zoom, and CInt rounds half to even, so 39 at zoom 1.5 gives 58.
            .ColumnCaptionHeight = CInt(39 * Me.CurrentZoom)
            .CaptionStyle.Font = New System.Drawing.Font(FONT_FAMILY, CAPTION_FONT_SIZE * Me.CurrentZoom, FontStyle.Bold)
            .CaptionStyle.ForeColor = System.Drawing.Color.White
            .CaptionStyle.BackColor = CAPTION_BACK_COLOR
            .CaptionHeight = CInt(18 * Me.CurrentZoom)

        End With

    End Sub

    Private Sub SetupColumnStyle(ByVal c As C1.Win.C1TrueDBGrid.C1DisplayColumn)
        With c
            .HeadingStyle.Font = New System.Drawing.Font(FONT_FAMILY, FONT_SIZE * Me.CurrentZoom, FontStyle.Regular)
            .HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            .HeadingStyle.VerticalAlignment = C1.Win.C1TrueDBGrid.AlignVertEnum.Top
        End With
    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyUp(e)
        Select Case e.KeyCode
            Case Keys.F2
                ' These checks make sure a text editor is open before the cast to TextBox.
                If Me.EditActive AndAlso Me.Editor IsNot Nothing AndAlso TypeOf Me.Editor Is TextBox Then
                    ' F2 in a single-select list column selects all of the editor's text, after
                    ' the base key handling has run.
                    If Me.CurrentColumn.Definition IsNot Nothing AndAlso Me.CurrentColumn.Definition.DBColDef IsNot Nothing AndAlso CurrentColumn.Definition.DBColDef.Type = modFlowsheetEnums.GridColumnType.SingleSelectList Then
                        CType(Me.Editor, TextBox).SelectAll()
                    End If
                End If
        End Select
    End Sub

End Class

End Namespace
