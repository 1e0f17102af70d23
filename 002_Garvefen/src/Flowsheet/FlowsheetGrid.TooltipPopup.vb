' Positions the grid's SuperTooltip popup over the cell or column header under the mouse. The
' popup is cancelled unless the hovered split, row and column match the CurrentToolTip values.
' Otherwise it is anchored at the horizontal centre of that cell. The anchor is then shifted to a
' cell edge when the centre lies outside the grid or inside another split. TooltipEventArgs
' carries the cell and column definition for row tooltip handlers. SummaryViewBuilder accumulates
' escaped RTF text and wraps it into a document on request.
Imports System.Drawing

Namespace Flowsheet
Partial Public Class FlowsheetGrid
    Inherits ISOGrid

#Region "ToolTip"
    Private Sub toolTip_Popup(sender As Object, e As C1.Win.C1SuperTooltip.PopupEventArgs) Handles toolTip.Popup
        Dim mousePoint As Point = Control.MousePosition
        mousePoint = PointToClient(mousePoint)
        Dim colIndex As Integer
        Dim split As Integer
        Dim row As Integer
        FindSplitRowAndColNumber(mousePoint, split, row, colIndex)
        ' A split of -1 from FindSplitRowAndColNumber means the mouse is over no split, so nothing
        ' is shown and existing tooltips are cleared.
        If split = -1 Then
            e.Cancel = True
            toolTip.RemoveAll()
            Exit Sub
        End If
        ' A column index past the split's displayed columns falls back to the first column. For
        ' example, with 4 display columns an index of 4 becomes 0.
        If Splits.Item(split).DisplayColumns.Count <= colIndex Then
            colIndex = 0
        End If

        ' Only a popup for the exact cell the tooltip was prepared for may appear. Moving to
        ' another cell cancels it rather than showing stale content.
        If split <> CurrentToolTipSplit OrElse row <> CurrentToolTipRow OrElse colIndex <> CurrentToolTipColumn Then
            e.Cancel = True
            toolTip.RemoveAll()
            Exit Sub
        End If

        Dim yOffset As Integer = 5
        Dim pointForTooltip As Point
        Dim rect As Rectangle
        If row <> -1 Then
            rect = Splits.Item(split).GetCellBounds(row, colIndex)
            ' Worked example: cell bounds Left 100, Width 60, Top 40 give an anchor of (130, 45).
            pointForTooltip = New Point(rect.Left + CInt(rect.Width / 2), rect.Top + yOffset)
        Else
            'Special case for Column header tooltip
            Try
                ' Row -1 is the header row. If GetCellBounds rejects it, FirstRow's bounds are
                ' used instead, since only the column's horizontal extent is needed here.
                rect = Splits(split).GetCellBounds(row, colIndex)
            Catch ex As Exception
                rect = Splits(split).GetCellBounds(FirstRow, colIndex)
            End Try

            ' The header sits below the caption bar when there is a caption, so the anchor Y is
            ' CaptionHeight plus 5.
            If Caption <> "" Then
                pointForTooltip = New Point(rect.Left + CInt(rect.Width / 2), CaptionHeight + yOffset)
            Else
                pointForTooltip = New Point(rect.Left + CInt(rect.Width / 2), yOffset)
            End If
        End If
        Dim tooltipSplit As Integer
        Dim tooltipRow As Integer
        Dim tooltipColIndex As Integer
        ' Being a constant True, this block always runs.
        Const columnExtendBeyondSplit As Boolean = True
        If columnExtendBeyondSplit Then
            ' A centre scrolled left of the client area docks at the cell's right edge. One past
            ' the grid's width docks at the left edge.
            If pointForTooltip.X < 0 Then
                pointForTooltip.X = rect.Right
            ElseIf pointForTooltip.X > Width Then
                pointForTooltip.X = rect.Left
            Else
                ' check if the pointTooltip is in another split. If so. Dock it to the origin column
                FindSplitRowAndColNumber(pointForTooltip, tooltipSplit, tooltipRow, tooltipColIndex)
                ' An anchor landing in a later split moves to the cell's left edge, and one
                ' landing in an earlier split moves to the right edge. This keeps the tooltip
                ' attached to its own column.
                If tooltipSplit > split Then
                    pointForTooltip.X = rect.Left
                End If
                If tooltipSplit < split Then
                    pointForTooltip.X = rect.Right
                End If

            End If
        End If
        ' The popup location is given in screen coordinates, so the client point is converted
        ' back.
        e.Location = PointToScreen(pointForTooltip)
    End Sub

    Public Sub HideTooltip()
        toolTip.Hide()
    End Sub

    ''' <summary>
    ''' Passing e ByRef lets a handler replace the arguments object. Handled lets it report that it
    ''' dealt with the tooltip.
    ''' </summary>
    Public Delegate Sub ShowDataRowTooltipEventHandler(ByVal sender As Object, ByRef e As TooltipEventArgs)

    Public Class TooltipEventArgs
        Inherits EventArgs
        Property Handled As Boolean = False
        Property colIndex As Integer
        Property rowIndex As Integer
        Property gridColumnDefinition As mdlGridColumnDefinition

        Sub New(ByVal rowIndex As Integer, ByVal colIndex As Integer, ByVal columnDef As mdlGridColumnDefinition)
            Me.colIndex = colIndex
            Me.rowIndex = rowIndex
            Me.gridColumnDefinition = columnDef
        End Sub
    End Class
#End Region

#Region "Summary View"
    Public Class SummaryViewBuilder

        Private Property _summaryViewText As String = ""

        ''' <summary>
        ''' Rebuilds the whole document from the accumulated text on each call, leaving that text
        ''' untouched, so it can be called repeatedly.
        ''' </summary>
        Public Function ToRTFStringForTextbox() As String
            Dim toRTFString As String = ""
            toRTFString &= "{\rtf1\ansi"
            toRTFString &= _summaryViewText
            toRTFString &= "}"
            Return toRTFString
        End Function

        Private Function EscapeRTFCharacters(ByVal lineText As String) As String
            ' Backslashes are escaped first. Otherwise the backslashes added before braces would
            ' be doubled again. Example: a{b\c becomes a\{b\\c.
            Return lineText.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}")
        End Function

        Public Sub AddLine(ByVal lineText As String)
            lineText = EscapeRTFCharacters(lineText)
            _summaryViewText &= lineText
            _summaryViewText &= "\par "
        End Sub

        Public Sub AddBoldLine(ByVal lineText As String)
            lineText = EscapeRTFCharacters(lineText)
            ' \b and \b0 switch bold on and off. The trailing spaces end each control word so it
            ' is not merged with following text.
            _summaryViewText &= String.Format("\b {0}\b0 ", lineText)
            _summaryViewText &= "\par "
        End Sub

        Public Sub AddBoldText(ByVal lineText As String)
            lineText = EscapeRTFCharacters(lineText)
            ' No \par is added, so later text continues on the same paragraph.
            _summaryViewText &= String.Format("\b {0}\b0 ", lineText)
        End Sub

        Public Sub AddPartialBoldLine(ByVal boldText As String, ByVal nonBoldText As String)
            boldText = EscapeRTFCharacters(boldText)
            nonBoldText = EscapeRTFCharacters(nonBoldText)
            _summaryViewText &= String.Format("\b {0}\b0 ", boldText)
            ' Bold and plain parts share one paragraph, ended by a single \par.
            _summaryViewText &= String.Format("{0}\par ", nonBoldText)
        End Sub

    End Class
#End Region

End Class
End Namespace
