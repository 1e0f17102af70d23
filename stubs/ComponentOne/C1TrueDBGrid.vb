' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid.C1TrueDBGrid and C1TrueDBDropdown): the grid
' and drop-down controls with their events. Written from the project's callers.
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid.BaseGrid

Namespace C1.Win.C1TrueDBGrid

    ''' <summary>
    ''' Data grid over a DataTable, DataView or list. Raises RowColChange when the user moves,
    ''' BeforeColUpdate/AfterColUpdate when a typed or chosen value is committed, and the Fetch... and
    ''' FormatText events while cells are drawn.
    ''' </summary>
    Public Class C1TrueDBGrid
        Inherits Frame

        Public Event RowColChange(sender As Object, e As RowColChangeEventArgs)
        Public Event BeforeRowColChange(sender As Object, e As CancelEventArgs)
        Public Event BeforeColUpdate(sender As Object, e As BeforeColUpdateEventArgs)
        Public Event AfterColUpdate(sender As Object, e As ColEventArgs)
        Public Event BeforeColEdit(sender As Object, e As BeforeColEditEventArgs)
        Public Event AfterColEdit(sender As Object, e As ColEventArgs)
        Public Event ButtonClick(sender As Object, e As ColEventArgs)
        Public Event HeadClick(sender As Object, e As ColEventArgs)
        Public Event ColMove(sender As Object, e As ColMoveEventArgs)
        Public Event ColResize(sender As Object, e As ColResizeEventArgs)
        Public Event FetchCellStyle(sender As Object, e As FetchCellStyleEventArgs)
        Public Event FetchRowStyle(sender As Object, e As FetchRowStyleEventArgs)
        Public Event FormatText(sender As Object, e As FormatTextEventArgs)
        Public Event AfterSort(sender As Object, e As FilterEventArgs)

        Public ReadOnly Property PrintInfo As New PrintInfo With {.Grid = Me}
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public Shadows ReadOnly Property SelectedRows As SelectedRowCollection
        Public ReadOnly Property SelectedCols As New SelectedColumnCollection
        Public Property AllowSort As Boolean = True
        ''' <summary>
        ''' DataView is only stored here, and nothing in this class reads it. In True DBGrid, this
        ''' property picks the display mode, such as inverted, form, group-by or hierarchical.
        ''' </summary>
        Public Property DataView As DataViewEnum
        Public Property DestinationRow As Integer
        Public Property DestinationCol As Integer

        Private _committed As Boolean
        Private _moveDc As C1DisplayColumn, _buttonWasCurrent As Boolean
        Private _f2Sent As Boolean, _qDown As Integer, _qStray As Integer

        Public Sub New()
            SelectedRows = New SelectedRowCollection(Me)
        End Sub

        ''' <summary>Text of the current cell (the typed text while it is edited).</summary>
        Public Overrides Property Text As String
            Get
                Dim dc = CurrentDisplayColumn()
                If dc Is Nothing Then Return MyBase.Text
                If IsCurrentCellInEditMode AndAlso EditingControl IsNot Nothing Then Return EditingControl.Text
                Return dc.DataColumn.Text
            End Get
            Set(value As String)
                Dim dc = CurrentDisplayColumn()
                If dc Is Nothing Then
                    MyBase.Text = value
                ElseIf IsCurrentCellInEditMode AndAlso EditingControl IsNot Nothing Then
                    EditingControl.Text = value
                Else
                    dc.DataColumn.Text = value
                End If
            End Set
        End Property

        ''' <summary>Adds a split at index with a display column for every data column, copying split 0's visibility and widths.</summary>
        Public Sub InsertHorizontalSplit(index As Integer)
            Dim sp As New Split(Me)
            For Each c As C1DataColumn In Columns
                sp.DisplayColumns.AddNew(c)
                Dim src = Splits(0).DisplayColumns(c)
                If src IsNot Nothing Then sp.DisplayColumns(c).Visible = src.Visible : sp.DisplayColumns(c).Width = src.StoredWidth
            Next
            Splits.Insert(index, sp)
            LayoutChanged()
        End Sub

        Public Sub RemoveHorizontalSplit(index As Integer)
            If Splits.Count > 1 Then Splits.RemoveAt(index) : LayoutChanged()
        End Sub

        Friend Function RaiseFormatText(col As C1DataColumn, row As Integer, value As String) As String
            Dim e As New FormatTextEventArgs(col, Columns.IndexOf(col), row, value)
            RaiseEvent FormatText(Me, e)
            Return e.Value
        End Function

        Protected Overrides Sub OnRowColChange(e As RowColChangeEventArgs)
            RaiseEvent RowColChange(Me, e)
            _f2Sent = True
        End Sub

        ''' <summary>
        ''' Mono's SendKeys on X11 sends "{F2}" (VK 0x71) as the key "q": key-down and key-up of Q, then its character
        ''' (the key-down already starts editing). So after RowColChange a "q" whose key-up comes before its character
        ''' is dropped (one for each F2 sent); a typed "q" gives its character before its key-up and passes.
        ''' </summary>
        Protected Overrides Function ProcessKeyPreview(ByRef m As Message) As Boolean
            If m.Msg = &H100 AndAlso CInt(m.WParam) = Keys.Q Then _qDown += 1
            If m.Msg = &H101 AndAlso CInt(m.WParam) = Keys.Q AndAlso _qDown > 0 AndAlso _f2Sent Then _qStray += 1
            If m.Msg = &H102 AndAlso CInt(m.WParam) = &H71 Then
                _qDown = Math.Max(_qDown - 1, 0)
                If _qStray > 0 Then _qStray -= 1 : _f2Sent = _qStray > 0 : Return True
            End If
            Return MyBase.ProcessKeyPreview(m)
        End Function

        Protected Overridable Sub OnBeforeColEdit(e As BeforeColEditEventArgs)
            RaiseEvent BeforeColEdit(Me, e)
        End Sub

        Protected Overridable Sub OnAfterSort(e As FilterEventArgs)
            RaiseEvent AfterSort(Me, e)
        End Sub

#Region "Editing events"
        Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
            MyBase.OnCellBeginEdit(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If e.Cancel OrElse dc Is Nothing Then Return
            If IsCheckBox(dc) Then e.Cancel = True : Return
            Dim be As New BeforeColEditEventArgs(DisplayIndex(dc), dc, Nothing)
            OnBeforeColEdit(be)
            e.Cancel = be.Cancel
        End Sub

        Protected Overrides Sub OnCellEndEdit(e As DataGridViewCellEventArgs)
            MyBase.OnCellEndEdit(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If dc Is Nothing OrElse Layouting Then Return
            If _committed Then _committed = False : RaiseEvent AfterColUpdate(Me, New ColEventArgs(DisplayIndex(dc), dc))
            RaiseEvent AfterColEdit(Me, New ColEventArgs(DisplayIndex(dc), dc))
        End Sub

        ''' <summary>Raises BeforeColUpdate for a new value of a cell; False when a handler cancelled it.</summary>
        Private Function BeforeUpdate(dc As C1DisplayColumn, row As Integer, newValue As Object, ByRef replaced As Boolean) As Boolean
            Dim col = dc.DataColumn
            PendingColumn = col : PendingValue = newValue : PendingSet = False
            Dim e As New BeforeColUpdateEventArgs(DisplayIndex(dc), dc, col.CellValue(row))
            Try
                RaiseEvent BeforeColUpdate(Me, e)
            Finally
                PendingColumn = Nothing
            End Try
            replaced = PendingSet
            Return Not e.Cancel
        End Function

        Private Function EditedValue(dc As C1DisplayColumn, formatted As Object) As Object
            Dim v = dc.DataColumn.ParseText(Convert.ToString(formatted))
            Try
                Return ToFieldType(v, FieldType(dc.DataColumn.DataField))
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return v
            End Try
        End Function

        ''' <summary>The typed value, committed as on leaving the cell: BeforeColUpdate, then the value and AfterColUpdate.</summary>
        Protected Overrides Sub CommitEditedCell()
            Dim dc = CurrentDisplayColumn()
            If dc Is Nothing OrElse EditingControl Is Nothing Then MyBase.CommitEditedCell() : Return
            Dim col = dc.DataColumn
            Dim text = EditingControl.Text
            If text = col.FormatValue(col.CellValue(Row), Row) Then Return
            Dim replaced As Boolean
            Dim v = EditedValue(dc, text)
            If BeforeUpdate(dc, Row, v, replaced) Then
                ' Text that is no value of the field's type (a letter in a number column) is refused: the edit is cancelled.
                Try
                    SetCellValue(Row, col, If(replaced, PendingValue, v))
                Catch ex As FormatException
                    CancelEdit() : Return
                End Try
                RaiseEvent AfterColUpdate(Me, New ColEventArgs(DisplayIndex(dc), dc))
            Else
                CancelEdit()
            End If
        End Sub

        ''' <summary>Leaving an edited cell: BeforeColUpdate (cancel puts the old value back and keeps the cell).</summary>
        Protected Overrides Sub OnCellValidating(e As DataGridViewCellValidatingEventArgs)
            MyBase.OnCellValidating(e)
            If Layouting OrElse e.Cancel Then Return
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If dc Is Nothing Then Return
            Dim col = dc.DataColumn
            If IsCurrentCellInEditMode AndAlso Convert.ToString(e.FormattedValue) <> col.FormatValue(col.CellValue(e.RowIndex), e.RowIndex) Then
                Dim replaced As Boolean
                If Not BeforeUpdate(dc, e.RowIndex, EditedValue(dc, e.FormattedValue), replaced) Then
                    CancelEdit() : e.Cancel = True : Return
                End If
                If replaced Then
                    CancelEdit() : SetCellValue(e.RowIndex, dc.DataColumn, PendingValue)
                    RaiseEvent AfterColUpdate(Me, New ColEventArgs(DisplayIndex(dc), dc))
                Else
                    _committed = True
                End If
            End If
        End Sub


        ''' <summary>Check box cells toggle on click or Space, through BeforeColUpdate/AfterColUpdate.</summary>
        Private Sub ToggleCheck(dc As C1DisplayColumn)
            If dc.Locked OrElse dc.DataColumn.ReadOnly OrElse Not AllowUpdate OrElse MyBase.ReadOnly Then Return
            Dim vi = dc.DataColumn.ValueItems
            ChooseValue(dc, vi.CheckedValue(Not vi.IsChecked(dc.DataColumn.Value), dc.DataColumn.DataType))
        End Sub

        ''' <summary>
        ''' Before the user moves to another cell: the edited cell is committed first, then
        ''' BeforeRowColChange (with DestinationRow/DestinationCol) may cancel the move.
        ''' </summary>
        Private Function AllowMove(destRow As Integer, destGridCol As Integer) As Boolean
            If CurrentCell Is Nothing OrElse (destRow = CurrentCellAddress.Y AndAlso destGridCol = CurrentCellAddress.X) Then Return True
            ' A cell left as it was has nothing to write (Mono's EndEdit can't parse an empty number cell's text).
            Dim dc = CurrentDisplayColumn()
            If IsCurrentCellInEditMode AndAlso dc IsNot Nothing AndAlso EditingControl IsNot Nothing AndAlso EditingControl.Text = dc.DataColumn.FormatValue(dc.DataColumn.CellValue(Row), Row) Then CancelEdit()
            If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return False
            DestinationRow = destRow : DestinationCol = DisplayIndex(DisplayColumnAt(destGridCol))
            Dim ce As New CancelEventArgs
            RaiseEvent BeforeRowColChange(Me, ce)
            Return Not ce.Cancel
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Dim h = HitTest(e.X, e.Y)
            If h.Type = DataGridViewHitTestType.Cell AndAlso Not AllowMove(h.RowIndex, h.ColumnIndex) Then Return
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            Dim dc = CurrentDisplayColumn()
            If e.KeyCode = Keys.Space AndAlso IsCheckBox(dc) AndAlso Not IsCurrentCellInEditMode Then ToggleCheck(dc) : Return True
            If (e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down)) AndAlso dc IsNot Nothing AndAlso dc.DataColumn.DropDown IsNot Nothing Then OpenDropDown(dc) : Return True
            If CurrentCell IsNot Nothing Then
                Dim r = CurrentCellAddress.Y, c = CurrentCellAddress.X, last = DataRowCount - 1
                Select Case e.KeyCode
                    Case Keys.Down, Keys.Enter : r = Math.Min(r + 1, last)
                    Case Keys.Up : r = Math.Max(r - 1, 0)
                    Case Keys.PageDown : r = Math.Min(r + VisibleRows, last)
                    Case Keys.PageUp : r = Math.Max(r - VisibleRows, 0)
                    Case Keys.Right : c = Math.Min(c + 1, ColumnCount - 1)
                    Case Keys.Left : c = Math.Max(c - 1, 0)
                    Case Keys.Tab : If Not StandardTab Then c = If(e.Shift, c - 1, c + 1)
                End Select
                If c < 0 Then c = ColumnCount - 1 : r = Math.Max(r - 1, 0)
                If c >= ColumnCount Then c = 0 : r = Math.Min(r + 1, last)
                If Not AllowMove(r, c) Then Return True
            End If
            Return MyBase.ProcessDataGridViewKey(e)
        End Function
#End Region

#Region "Look of cells"
        Protected Overrides Sub CellLook(dc As C1DisplayColumn, row As Integer, cs As DataGridViewCellStyle)
            MyBase.CellLook(dc, row, cs)
            Dim sp = Splits.IndexOf(dc.Split)
            If FetchRowStyles OrElse dc.Split.FetchRowStyles Then
                Dim st As New Style With {.Owner = Me, .Live = False}
                RaiseEvent FetchRowStyle(Me, New FetchRowStyleEventArgs(sp, row, st))
                st.ApplyTo(cs)
            End If
            If dc.FetchStyle Then
                Dim st As New Style With {.Owner = Me, .Live = False}
                Dim cond = CellStyleFlag.NormalCell
                If row = CurrentCellAddress.Y Then cond = cond Or CellStyleFlag.MarqueeRow
                If SelectedRows.Contains(row) Then cond = cond Or CellStyleFlag.SelectedRow
                RaiseEvent FetchCellStyle(Me, New FetchCellStyleEventArgs(cond, sp, row, DisplayIndex(dc), dc, st))
                st.ApplyTo(cs)
            End If
            If SelectedRows.Contains(row) Then
                cs.BackColor = SystemColors.Highlight : cs.ForeColor = SystemColors.HighlightText
            End If
        End Sub

        Private Function HasButton(dc As C1DisplayColumn) As Boolean
            Return dc IsNot Nothing AndAlso (dc.Button OrElse dc.DataColumn.DropDown IsNot Nothing)
        End Function

        Private Function ButtonRect(col As Integer, row As Integer) As Rectangle
            Dim r = GetCellDisplayRectangle(col, row, False)
            Return New Rectangle(r.Right - 17, r.Top + 1, 16, r.Height - 3)
        End Function

        ''' <summary>Draws the cell button on the current cell (on every cell with ButtonAlways).</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If e.RowIndex >= 0 AndAlso IsCheckBox(dc) Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
                Dim box As New Rectangle(e.CellBounds.Left + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Top + (e.CellBounds.Height - 13) \ 2, 13, 13)
                Dim isOn = dc.DataColumn.ValueItems.IsChecked(dc.DataColumn.CellValue(e.RowIndex))
                ControlPaint.DrawCheckBox(e.Graphics, box, If(isOn, ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat)
                e.Handled = True
                Return
            End If
            If e.RowIndex < 0 OrElse Not HasButton(dc) OrElse Not (dc.ButtonAlways OrElse CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex)) Then Return
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            Dim b As New Rectangle(e.CellBounds.Right - 17, e.CellBounds.Top + 1, 16, e.CellBounds.Height - 3)
            If dc.DataColumn.DropDown IsNot Nothing Then
                ControlPaint.DrawComboButton(e.Graphics, b, ButtonState.Normal)
            Else
                ControlPaint.DrawButton(e.Graphics, b, ButtonState.Normal)
                TextRenderer.DrawText(e.Graphics, "...", Font, b, SystemColors.ControlText)
            End If
            e.Handled = True
        End Sub
#End Region

#Region "Mouse: buttons, drop-downs, record selectors, headers, column moves"
        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            _buttonWasCurrent = CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex)
            If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 Then _moveDc = DisplayColumnAt(e.ColumnIndex)
            MyBase.OnCellMouseDown(e)
        End Sub

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.RowIndex < 0 OrElse e.Button <> MouseButtons.Left Then Return
            ' A cell the grid refused to move to (AllowMove) is not acted on.
            If CurrentCellAddress <> New Point(e.ColumnIndex, e.RowIndex) Then Return
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If e.ColumnIndex < 0 Then
                Return
            ElseIf IsCheckBox(dc) Then
                ToggleCheck(dc)
            ElseIf HasButton(dc) AndAlso (_buttonWasCurrent OrElse dc.ButtonAlways) AndAlso ButtonRect(e.ColumnIndex, e.RowIndex).Contains(PointToClient(MousePosition)) Then
                ' ButtonClick's ColIndex is the column's index in Columns, as the flowsheet's buttons read it (Column(e.ColIndex)).
                If dc.DataColumn.DropDown IsNot Nothing Then OpenDropDown(dc) Else RaiseEvent ButtonClick(Me, New ColEventArgs(Columns.IndexOf(dc.DataColumn), dc))
            ElseIf dc IsNot Nothing AndAlso dc.AutoDropDown AndAlso dc.DataColumn.DropDown IsNot Nothing AndAlso Not dc.Locked Then
                OpenDropDown(dc)
            End If
        End Sub

        ''' <summary>A click on a record selector (Mono raises no cell click for it, so the click is placed here).</summary>
        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim h = HitTest(e.X, e.Y)
            If e.Button = MouseButtons.Left AndAlso h.Type = DataGridViewHitTestType.RowHeader AndAlso h.RowIndex >= 0 Then RowSelectorClick(h.RowIndex)
        End Sub

        Private Sub RowSelectorClick(row As Integer)
            Dim had = SelectedRows.Contains(row)
            If MultiSelect = MultiSelectEnum.Simple OrElse (MultiSelect = MultiSelectEnum.Extended AndAlso (ModifierKeys And Keys.Control) <> 0) Then
                If had Then SelectedRows.Remove(row) Else SelectedRows.Add(row)
            Else
                SelectedRows.Clear()
                SelectedRows.Add(row)
            End If
        End Sub

        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            ' A click on a caption bar is no click on the column's header.
            If PointToClient(MousePosition).Y < GridCaptionBand + SplitCaptionBand Then Return
            MyBase.OnColumnHeaderMouseClick(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If dc Is Nothing Then Return
            If AllowColSelect Then SelectedCols.Clear() : SelectedCols.Add(dc.DataColumn) : Invalidate()
            RaiseEvent HeadClick(Me, New ColEventArgs(DisplayIndex(dc), dc))
        End Sub

        Protected Overrides Sub OnSorted(e As EventArgs)
            MyBase.OnSorted(e)
            Dim dv = TryCast(BoundList(), System.Data.DataView)
            OnAfterSort(New FilterEventArgs(If(dv Is Nothing, "", dv.Sort)))
        End Sub

        Protected Overrides Sub OnColumnWidthChanged(e As DataGridViewColumnEventArgs)
            MyBase.OnColumnWidthChanged(e)
            Dim dc = TryCast(e.Column.Tag, C1DisplayColumn)
            If Layouting OrElse dc Is Nothing Then Return
            Dim old = dc.StoredWidth
            dc.StoredWidth = e.Column.Width
            Dim re As New ColResizeEventArgs(DisplayIndex(dc), dc)
            RaiseEvent ColResize(Me, re)
            If re.Cancel Then dc.Width = old
        End Sub

        ''' <summary>After a header drag: ColMove with the new position in the split; cancel puts the column back.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim dc = _moveDc
            _moveDc = Nothing
            If dc Is Nothing OrElse Layouting Then Return
            Dim order = VisibleColumns().Where(Function(d) d.Split Is dc.Split).ToList()
            Dim cols = dc.Split.DisplayColumns
            Dim i = order.IndexOf(dc)
            If i < 0 Then Return
            Dim oldPos = cols.IndexOf(dc)
            Dim newPos = If(i + 1 < order.Count, cols.IndexOf(order(i + 1)), cols.Count)
            If newPos > oldPos Then newPos -= 1
            If newPos = oldPos Then Return
            Dim me2 As New ColMoveEventArgs(oldPos, dc, newPos)
            RaiseEvent ColMove(Me, me2)
            If Not me2.Cancel Then cols.Remove(dc) : cols.Insert(newPos, dc)
            LayoutChanged()
        End Sub
#End Region

#Region "Drop-down"
        ''' <summary>Shows the column's drop-down under the current cell.</summary>
        Friend Sub OpenDropDown(dc As C1DisplayColumn)
            Dim dd = dc.DataColumn.DropDown, f = FindForm()
            If dd Is Nothing OrElse f Is Nothing OrElse CurrentCell Is Nothing Then Return
            If IsCurrentCellInEditMode Then EndEdit()
            Dim r = GetCellDisplayRectangle(CurrentCell.ColumnIndex, CurrentCell.RowIndex, False)
            dd.Open(Me, dc, f, PointToScreen(New Point(r.Left, r.Bottom)))
        End Sub

        ''' <summary>A value chosen in a drop-down goes into the current cell through BeforeColUpdate/AfterColUpdate.</summary>
        Friend Sub ChooseValue(dc As C1DisplayColumn, value As Object)
            Dim replaced As Boolean
            If Not BeforeUpdate(dc, Row, value, replaced) Then Return
            SetCellValue(Row, dc.DataColumn, If(replaced, PendingValue, value))
            RaiseEvent AfterColUpdate(Me, New ColEventArgs(DisplayIndex(dc), dc))
        End Sub
#End Region

    End Class

    ''' <summary>
    ''' Drop-down list for a grid column: a grid over its own DataSource shown under the cell. Clicking
    ''' a row (or Enter) puts that row's ValueMember into the cell; with ValueTranslate the cell shows
    ''' the DisplayMember.
    ''' </summary>
    Public Class C1TrueDBDropdown
        Inherits Frame

        Public Event DropDownOpen As EventHandler
        Public Event DropDownClose As EventHandler

        Public Property ValueMember As String = ""
        Public Property DisplayMember As String = ""
        Public Property ValueTranslate As Boolean
        Public Property AllowSort As Boolean = True
        Private _grid As C1TrueDBGrid, _column As C1DisplayColumn, _homeParent As Control, _homeLocation As Point

        Public Sub New()
            MyBase.ReadOnly = True
            MarqueeStyle = MarqueeEnum.HighlightRow
        End Sub

        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
            Get
                Return Splits(0).DisplayColumns
            End Get
        End Property

        ''' <summary>The DisplayMember text for a ValueMember value, or Nothing when no row has it.</summary>
        Friend Function Translate(value As Object) As Object
            Dim l = BoundList()
            If l Is Nothing OrElse value Is Nothing OrElse ValueMember = "" Then Return Nothing
            Dim s = value.ToString()
            For Each it In l
                If Convert.ToString(FieldValue(it, ValueMember)) = s Then Return FieldValue(it, If(DisplayMember = "", ValueMember, DisplayMember))
            Next
            Return Nothing
        End Function

        ''' <summary>The ValueMember value for a DisplayMember text (the text itself when none matches).</summary>
        Friend Function Untranslate(text As String) As Object
            Dim l = BoundList()
            If l Is Nothing OrElse DisplayMember = "" Then Return text
            For Each it In l
                If Convert.ToString(FieldValue(it, DisplayMember)) = text Then Return FieldValue(it, ValueMember)
            Next
            Return text
        End Function

        Friend Sub Open(grid As C1TrueDBGrid, dc As C1DisplayColumn, f As Form, screenPoint As Point)
            _grid = grid : _column = dc
            _homeParent = Parent : _homeLocation = Location
            If Parent IsNot f Then f.Controls.Add(Me)
            RaiseEvent DropDownOpen(Me, EventArgs.Empty)
            Dim cur = Convert.ToString(dc.DataColumn.Value)
            For i = 0 To DataRowCount - 1
                If Convert.ToString(FieldValue(RowItem(i), ValueMember)) = cur Then Row = i : Exit For
            Next
            Location = f.PointToClient(screenPoint)
            BringToFront()
            Visible = True
            Focus()
        End Sub

        Private Sub Close(choose As Boolean)
            If _grid Is Nothing Then Return
            Dim g = _grid, dc = _column
            _grid = Nothing
            If choose AndAlso DataRowCount > 0 Then g.ChooseValue(dc, FieldValue(RowItem(Row), ValueMember))
            Visible = False
            If _homeParent IsNot Nothing AndAlso Parent IsNot _homeParent Then _homeParent.Controls.Add(Me) : Location = _homeLocation
            RaiseEvent DropDownClose(Me, EventArgs.Empty)
            g.Focus()
        End Sub

        Protected Overrides Sub OnCellMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnCellMouseClick(e)
            If e.RowIndex >= 0 AndAlso e.Button = MouseButtons.Left Then Close(True)
        End Sub

        Protected Overrides Function ProcessDataGridViewKey(e As KeyEventArgs) As Boolean
            If _grid IsNot Nothing AndAlso e.KeyCode = Keys.Enter Then Close(True) : Return True
            If _grid IsNot Nothing AndAlso e.KeyCode = Keys.Escape Then Close(False) : Return True
            Return MyBase.ProcessDataGridViewKey(e)
        End Function

        Protected Overrides Sub OnLeave(e As EventArgs)
            MyBase.OnLeave(e)
            Close(False)
        End Sub
    End Class

End Namespace
