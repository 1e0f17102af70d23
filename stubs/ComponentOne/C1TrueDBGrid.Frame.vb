' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid.BaseGrid.Frame): the shared core of the grid and
' the drop-down. A DataGridView that shows the bound list through the C1 column model (Columns, Splits and
' their DisplayColumns). Written from the project's callers.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid.BaseGrid

    Public Class Frame
        Inherits DataGridView

        Private _ds As Object, _dm As String = "", _list As IList, _boundList As IBindingList
        Private _layoutDirty As Boolean, _layoutPosted As Boolean
        Private _allowUpdate As Boolean = True, _allowAddNew As Boolean, _allowDelete As Boolean
        Private _rowHeight As Integer
        ''' <summary>Set while the view is rebuilt or sized by code, so no user events are raised.</summary>
        Friend Layouting As Boolean
        ''' <summary>Set while code moves the current cell (no BeforeRowColChange then).</summary>
        Friend Moving As Boolean
        ''' <summary>Columns were added by code (kept on rebinding), not made from the bound list.</summary>
        Friend UserColumns As Boolean
        ''' <summary>The column being committed in BeforeColUpdate and its typed value.</summary>
        Friend PendingColumn As C1DataColumn, PendingValue As Object, PendingSet As Boolean

        Public Sub New()
            AutoGenerateColumns = False
            MyBase.AllowUserToAddRows = False
            MyBase.AllowUserToDeleteRows = False
            AllowUserToResizeRows = False
            MyBase.MultiSelect = False
            SelectionMode = DataGridViewSelectionMode.CellSelect
            RowHeadersWidth = 20
            StandardTab = True
            SetStyle(ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
            BackgroundColor = SystemColors.Window
            Columns = New C1DataColumnCollection(Me)
            Splits = New SplitCollection()
            Splits.Add(New Split(Me))
            Styles = New GridStyleCollection(Me)
            For Each s In {Style, HeadingStyle, CaptionStyle, FooterStyle, EvenRowStyle, OddRowStyle, HighLightRowStyle, RecordSelectorStyle, SelectedStyle, InactiveStyle, EditorStyle, FilterBarStyle}
                s.Owner = Me
            Next
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            ' No top border on the cells: with no column header above it, Mono gives the first row one, which leaves a row of 18 too low for its text.
            AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
            SizeHeader()
        End Sub

        Public Shadows ReadOnly Property Columns As C1DataColumnCollection
        Public ReadOnly Property Splits As SplitCollection
        Public ReadOnly Property Styles As GridStyleCollection
        ''' <summary>The Windows Forms columns now on screen (each Tag is its C1DisplayColumn).</summary>
        Friend ReadOnly Property ViewColumns As DataGridViewColumnCollection
            Get
                Return MyBase.Columns
            End Get
        End Property

#Region "Look (plain settings)"
        Public Property AllowColMove As Boolean = True
        Public Property AllowDrag As Boolean
        Public Property AllowColSelect As Boolean = True
        Public Property AllowFilter As Boolean = True
        Public Property AllowRowSelect As Boolean = True
        Public Property AllowRowSizing As RowSizingEnum
        Public Property AllowUpdateOnBlur As Boolean = True
        Public Property AllowVerticalSplit As Boolean
        Public Property AllowHorizontalSplit As Boolean
        Public Property AlternatingRows As Boolean
        Private _caption As String = "", _captionHeight As Integer = 17, _columnHeaders As Boolean = True
        ''' <summary>The grid's caption; when set, a caption bar of CaptionHeight tops the grid.</summary>
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "") : SizeHeader()
            End Set
        End Property
        Public Property CaptionHeight As Integer
            Get
                Return _captionHeight
            End Get
            Set(value As Integer)
                _captionHeight = value : SizeHeader()
            End Set
        End Property
        ''' <summary>Height of the column captions, set for every split.</summary>
        Public Property ColumnCaptionHeight As Integer
            Get
                Return Splits(0).ColumnCaptionHeight
            End Get
            Set(value As Integer)
                For Each sp As Split In Splits
                    sp.ColumnCaptionHeight = value
                Next
            End Set
        End Property
        Public Property ColumnFooterHeight As Integer = 17
        Public Property ColumnFooters As Boolean
        Public Property DeadAreaBackColor As Color
        Public Property DirectionAfterEnter As DirectionAfterEnterEnum = DirectionAfterEnterEnum.MoveRight
        Public Property EmptyRows As Boolean
        Public Property ExtendRightColumn As Boolean
        Public Property FetchRowStyles As Boolean
        Public Property FilterBar As Boolean
        Public Property FlatStyle As FlatModeEnum
        Public Property GroupByCaption As String = ""
        Public Property Images As New List(Of Image)
        Public Property LinesPerRow As Integer = 1
        Public Property MaintainRowCurrency As Boolean
        Public Shadows Property MultiSelect As MultiSelectEnum = MultiSelectEnum.Simple
        Private _propBag As String
        ''' <summary>The designer's layout (ComponentOne's layout XML): the data columns it lists (caption, field, number format) and their width and visibility in the first split; bound with holdFields, the grid keeps them.</summary>
        Public Property PropBag As String
            Get
                Return _propBag
            End Get
            Set(value As String)
                _propBag = value
                If String.IsNullOrEmpty(value) Then Return
                Dim doc As New Xml.XmlDocument
                doc.LoadXml(value)
                Columns.Clear()
                For Each c As Xml.XmlElement In doc.SelectNodes("/Blob/DataCols/C1DataColumn")
                    Columns.Add(New C1DataColumn(c.GetAttribute("Caption"), c.GetAttribute("DataField"), GetType(String)) With {.NumberFormat = c.GetAttribute("NumberFormat")})
                Next
                For Each d As Xml.XmlElement In doc.SelectNodes("/Blob/Splits/*[1]/internalCols/C1DisplayColumn")
                    Dim dc = Splits(0).DisplayColumns(CInt(d("DCIdx").InnerText))
                    If d("Width") IsNot Nothing Then dc.Width = CInt(d("Width").InnerText)
                    If d("Visible") IsNot Nothing Then dc.Visible = CBool(d("Visible").InnerText)
                Next
            End Set
        End Property
        Public Property RecordSelectorWidth As Integer = 20
        Public Property RowDivider As New GridLines
        Public Property RowSubDividerColor As Color
        Public Property ScrollTips As Boolean
        Public Property ScrollTrack As Boolean = True
        Public Property SplitDividerSize As New Size(4, 4)
        Public Property TabAcrossSplits As Boolean
        Public Property ViewCaptionWidth As Integer
        Public Property VisualStyle As VisualStyle
        Public Property WrapCellPointer As Boolean
        Public Property HScrollBar As New GridScrollBar
        Public Property VScrollBar As New GridScrollBar
        Public Property Style As New Style
        Public Property HeadingStyle As New Style
        Public Property CaptionStyle As New Style
        Public Property FooterStyle As New Style
        Public Property EvenRowStyle As New Style
        Public Property OddRowStyle As New Style
        Public Property HighLightRowStyle As New Style
        Public Property RecordSelectorStyle As New Style
        Public Property SelectedStyle As New Style
        Public Property InactiveStyle As New Style
        Public Property EditorStyle As New Style
        Public Property FilterBarStyle As New Style

        Private _marquee As MarqueeEnum = MarqueeEnum.DottedCellBorder
        ''' <summary>How the current cell shows; the HighlightRow kinds select the whole row.</summary>
        Public Property MarqueeStyle As MarqueeEnum
            Get
                Return _marquee
            End Get
            Set(value As MarqueeEnum)
                _marquee = value
                SelectionMode = If(value = MarqueeEnum.HighlightRow OrElse value = MarqueeEnum.HighlightRowRaiseCell, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            End Set
        End Property
        ''' <summary>ColumnNavigation: Tab moves between cells; ControlNavigation: Tab leaves the grid.</summary>
        Public Property TabAction As TabActionEnum
            Get
                Return If(StandardTab, TabActionEnum.ControlNavigation, TabActionEnum.ColumnNavigation)
            End Get
            Set(value As TabActionEnum)
                StandardTab = (value = TabActionEnum.ControlNavigation)
            End Set
        End Property
        Public Property ColumnHeaders As Boolean
            Get
                Return _columnHeaders
            End Get
            Set(value As Boolean)
                _columnHeaders = value : SizeHeader()
            End Set
        End Property
        Public Property RecordSelectors As Boolean
            Get
                Return RowHeadersVisible
            End Get
            Set(value As Boolean)
                RowHeadersVisible = value
            End Set
        End Property
        Public Property AllowUpdate As Boolean
            Get
                Return _allowUpdate
            End Get
            Set(value As Boolean)
                _allowUpdate = value : LayoutChanged()
            End Set
        End Property
        Public Property AllowAddNew As Boolean
            Get
                Return MyBase.AllowUserToAddRows
            End Get
            Set(value As Boolean)
                MyBase.AllowUserToAddRows = value
            End Set
        End Property
        Public Property AllowDelete As Boolean
            Get
                Return MyBase.AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                MyBase.AllowUserToDeleteRows = value
            End Set
        End Property
        Public Property RowHeight As Integer
            Get
                Return RowTemplate.Height
            End Get
            Set(value As Integer)
                If value < 2 Then Return
                RowTemplate.Height = value
                For Each r As DataGridViewRow In MyBase.Rows
                    r.Height = value
                Next
            End Set
        End Property
#End Region

#Region "Header: caption bars above the column captions"
        ''' <summary>Height of the grid's caption bar (0 without a caption).</summary>
        Friend ReadOnly Property GridCaptionBand As Integer
            Get
                Return If(_caption <> "", _captionHeight, 0)
            End Get
        End Property

        ''' <summary>Height of the splits' caption bars: a split with a caption has one; rows stay level across splits, so the tallest counts.</summary>
        Friend ReadOnly Property SplitCaptionBand As Integer
            Get
                Dim h = 0
                For Each sp As Split In Splits
                    If sp.Caption <> "" Then h = Math.Max(h, sp.CaptionHeight)
                Next
                Return h
            End Get
        End Property

        ''' <summary>The header band holds, top to bottom, the grid caption, the split captions and the column captions; rows start below it.</summary>
        Friend Sub SizeHeader()
            If Splits Is Nothing OrElse Splits.Count = 0 Then Return
            Dim band = GridCaptionBand + SplitCaptionBand
            Dim h = band + If(_columnHeaders, Splits(0).ColumnCaptionHeight, 0)
            ColumnHeadersVisible = h > 0
            If h > 0 AndAlso ColumnHeadersHeight <> h Then ColumnHeadersHeight = h
            Invalidate()
        End Sub

        ''' <summary>A header cell shows its column caption in the part below the caption bars.</summary>
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            Dim band = GridCaptionBand + SplitCaptionBand
            If e.Handled OrElse e.RowIndex <> -1 OrElse band = 0 Then Return
            Dim b = e.CellBounds
            Dim r As New Rectangle(b.X, b.Y + band, b.Width, b.Height - band)
            If r.Height > 0 Then
                Using br As New SolidBrush(If(e.CellStyle.BackColor.IsEmpty, SystemColors.Control, e.CellStyle.BackColor))
                    e.Graphics.FillRectangle(br, r)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                DrawText(e.Graphics, Convert.ToString(e.FormattedValue), e.CellStyle, r)
            End If
            e.Handled = True
        End Sub

        ''' <summary>Draws the grid's caption bar across the grid and each split's caption bar across its columns.</summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim gh = GridCaptionBand, sh = SplitCaptionBand
            If gh + sh = 0 OrElse Not ColumnHeadersVisible Then Return
            Dim cs As New DataGridViewCellStyle With {.BackColor = SystemColors.Control, .ForeColor = SystemColors.ControlText, .Font = Font, .Alignment = DataGridViewContentAlignment.MiddleCenter}
            CaptionStyle.ApplyTo(cs)
            If gh > 0 Then DrawCaptionBar(e.Graphics, New Rectangle(0, 0, ClientSize.Width, gh), _caption, cs)
            If sh = 0 Then Return
            For Each sp As Split In Splits
                Dim l = Integer.MaxValue, rt = -1
                For Each gc As DataGridViewColumn In MyBase.Columns
                    Dim dc = TryCast(gc.Tag, C1DisplayColumn)
                    If dc Is Nothing OrElse dc.Split IsNot sp Then Continue For
                    Dim r = GetColumnDisplayRectangle(gc.Index, False)
                    If r.Width > 0 Then l = Math.Min(l, r.Left) : rt = Math.Max(rt, r.Right)
                Next
                If rt < 0 Then Continue For
                ' The first split's bar also covers the record selectors.
                If RowHeadersVisible AndAlso l <= RowHeadersWidth + 1 Then l = 0
                Dim scs = cs.Clone()
                sp.CaptionStyle.ApplyTo(scs)
                DrawCaptionBar(e.Graphics, New Rectangle(l, gh, rt - l, sh), sp.Caption, scs)
            Next
        End Sub

        Private Shared Sub DrawCaptionBar(g As Graphics, r As Rectangle, text As String, cs As DataGridViewCellStyle)
            Using br As New SolidBrush(cs.BackColor)
                g.FillRectangle(br, r)
            End Using
            g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
            DrawText(g, text, cs, r)
        End Sub

        Private Shared Sub DrawText(g As Graphics, text As String, cs As DataGridViewCellStyle, r As Rectangle)
            ' The two alignments share their values; a style with none set is centred vertically.
            Dim a = If(cs.Alignment = DataGridViewContentAlignment.NotSet, ContentAlignment.MiddleLeft, CType(cs.Alignment, ContentAlignment))
            Dim f = TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix Or C1.Win.C1Input.C1Label.AlignmentFlags(a)
            TextRenderer.DrawText(g, text, If(cs.Font, Control.DefaultFont), Rectangle.Inflate(r, -2, -1), If(cs.ForeColor.IsEmpty, SystemColors.ControlText, cs.ForeColor), f)
        End Sub
#End Region

#Region "Binding"
        ''' <summary>The bound list: DataTable, DataView, DataSet (with DataMember) or a list of objects.</summary>
        Public Shadows Property DataSource As Object
            Get
                Return _ds
            End Get
            Set(value As Object)
                SetDataSource(value, New BindingMemberInfo(_dm), False)
            End Set
        End Property
        Public Shadows Property DataMember As String
            Get
                Return _dm
            End Get
            Set(value As String)
                SetDataSource(_ds, New BindingMemberInfo(If(value, "")), False)
            End Set
        End Property

        Private _holdFields As Boolean = True

        ''' <summary>Binds the grid. Without holdFields, or when the columns came from a list with other fields, the columns are made from the list's fields.</summary>
        Public Sub SetDataBinding(dataSource As Object, dataMember As String, Optional holdFields As Boolean = False)
            _holdFields = holdFields
            Try
                SetDataSource(dataSource, New BindingMemberInfo(If(dataMember, "")), True)
            Finally
                _holdFields = True
            End Try
        End Sub
        Public Sub SetDataBinding()
            SetDataBinding(_ds, _dm, True)
        End Sub

        Protected Overridable Sub SetDataSource(dataSource As Object, newDisplayMember As BindingMemberInfo, force As Boolean)
            If IsCurrentCellInEditMode Then CancelEdit()
            _ds = dataSource : _dm = newDisplayMember.BindingMember
            _list = If(_ds Is Nothing, Nothing, TryCast(ListBindingHelper.GetList(_ds, _dm), IList))
            If _list IsNot Nothing Then
                Dim props = ListProperties()
                Dim names = props.Cast(Of PropertyDescriptor)().Select(Function(p) p.Name).ToList()
                Dim same = names.SequenceEqual(Columns.Cast(Of C1DataColumn)().Select(Function(c) c.DataField))
                If Not _holdFields OrElse Columns.Count = 0 OrElse (Not UserColumns AndAlso Not same) Then
                    Columns.Clear()
                    For Each p As PropertyDescriptor In props
                        Columns.Add(New C1DataColumn(p.Name, p.Name, p.PropertyType))
                    Next
                    UserColumns = False
                End If
            End If
            If TypeOf Me Is C1TrueDBGrid Then DirectCast(Me, C1TrueDBGrid).SelectedRows.Clear()
            If _boundList IsNot Nothing Then RemoveHandler _boundList.ListChanged, AddressOf BoundListChanged
            Layouting = True
            Try
                MyBase.DataSource = Nothing
                MyBase.DataSource = _list
            Finally
                Layouting = False
            End Try
            ' Added after the binding's own handler, so the grid already shows the added row.
            _boundList = TryCast(_list, IBindingList)
            If _boundList IsNot Nothing Then AddHandler _boundList.ListChanged, AddressOf BoundListChanged
            ' The columns take their fields from the list now bound (a layout built before it bound none).
            _layoutDirty = True
            LayoutNow()
            _lastRow = CurrentCellAddress.Y : _lastCol = CurrentColIndex()
        End Sub

        ''' <summary>As in C1, a row added to the bound list becomes the current row (RowColChange, no BeforeRowColChange).</summary>
        Private Sub BoundListChanged(sender As Object, e As ListChangedEventArgs)
            If e.ListChangedType = ListChangedType.ItemAdded AndAlso Not Layouting Then MoveTo(e.NewIndex, -1)
        End Sub

        ''' <summary>Binds again to the same list.</summary>
        Public Sub Rebind()
            SetDataBinding(_ds, _dm, True)
        End Sub
        Public Sub Rebind(holdFields As Boolean)
            SetDataBinding(_ds, _dm, holdFields)
        End Sub

        Private Function ListProperties() As PropertyDescriptorCollection
            If TypeOf _list Is ITypedList Then Return DirectCast(_list, ITypedList).GetItemProperties(Nothing)
            Return ListBindingHelper.GetListItemProperties(_list)
        End Function

        ''' <summary>Type of a field of the bound list (Object when unknown).</summary>
        Friend Function FieldType(field As String) As Type
            Dim p = If(_list Is Nothing OrElse field = "", Nothing, ListProperties().Find(field, True))
            Return If(p Is Nothing, GetType(Object), p.PropertyType)
        End Function

        ''' <summary>The item shown at a row: a DataRowView for tables and views.</summary>
        Friend Function RowItem(row As Integer) As Object
            If row >= 0 AndAlso row < MyBase.Rows.Count AndAlso Not MyBase.Rows(row).IsNewRow Then
                Dim item = MyBase.Rows(row).DataBoundItem
                If item IsNot Nothing Then Return item
            End If
            Dim l = BoundList()
            If l IsNot Nothing AndAlso row >= 0 AndAlso row < l.Count Then Return l(row)
            Return Nothing
        End Function

        ''' <summary>The list the rows show (a table's DefaultView, the DataSet member's view ...); the Windows Forms grid is bound to it.</summary>
        Friend Function BoundList() As IList
            Return _list
        End Function

        ''' <summary>Number of data rows (the add-new row not counted).</summary>
        Friend ReadOnly Property DataRowCount As Integer
            Get
                If MyBase.DataSource IsNot Nothing AndAlso MyBase.Rows.Count > 0 Then Return MyBase.Rows.Count - If(MyBase.AllowUserToAddRows, 1, 0)
                Dim l = BoundList()
                Return If(l Is Nothing, 0, l.Count)
            End Get
        End Property

        Friend Shared Function FieldValue(item As Object, field As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(field) Then Return Nothing
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then Return If(drv.Row.Table.Columns.Contains(field), drv(field), Nothing)
            Dim p = TypeDescriptor.GetProperties(item).Find(field, True)
            Return If(p Is Nothing, Nothing, p.GetValue(item))
        End Function

        ''' <summary>Writes a value into the bound item of a row, converting it to the field's type.</summary>
        Friend Sub SetCellValue(row As Integer, column As C1DataColumn, value As Object)
            Dim item = RowItem(row)
            If item Is Nothing OrElse column.DataField = "" Then Return
            If IsCurrentCellInEditMode AndAlso CurrentDisplayColumn() IsNot Nothing AndAlso CurrentDisplayColumn().DataColumn Is column Then CancelEdit()
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then
                If Not drv.Row.Table.Columns.Contains(column.DataField) Then Return
                drv(column.DataField) = ToFieldType(value, drv.Row.Table.Columns(column.DataField).DataType)
            Else
                Dim p = TypeDescriptor.GetProperties(item).Find(column.DataField, True)
                If p Is Nothing OrElse p.IsReadOnly Then Return
                Dim v = ToFieldType(value, p.PropertyType)
                p.SetValue(item, If(IsDBNull(v), Nothing, v))
            End If
            If row < MyBase.Rows.Count Then InvalidateRow(row)
        End Sub

        Friend Shared Function ToFieldType(value As Object, t As Type) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            t = If(Nullable.GetUnderlyingType(t), t)
            If t Is GetType(Object) OrElse t.IsInstanceOfType(value) Then Return value
            If TypeOf value Is String AndAlso CStr(value).Trim() = "" Then Return DBNull.Value
            If t Is GetType(Boolean) AndAlso TypeOf value Is String Then
                Dim s = CStr(value).Trim()
                If s = "1" OrElse s = "-1" Then Return True
                If s = "0" Then Return False
            End If
            Return Convert.ChangeType(value, t)
        End Function
#End Region

#Region "Layout: display columns to Windows Forms columns"
        ''' <summary>Marks the view for rebuilding; repeated changes are rebuilt once.</summary>
        Friend Sub LayoutChanged()
            _layoutDirty = True
            If IsHandleCreated AndAlso Not _layoutPosted Then
                _layoutPosted = True
                BeginInvoke(New MethodInvoker(AddressOf LayoutNow))
            End If
        End Sub

        ''' <summary>Laid out before Mono binds again on the new handle: a RowColChange handler reading Col would lay out midway and leave Mono's current cell on no row.</summary>
        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            If _layoutDirty Then LayoutNow()
            MyBase.OnHandleCreated(e)
        End Sub

        ''' <summary>
        ''' Rebuilds the Windows Forms columns: every visible display column of each split in order
        ''' (a data column shown by an earlier split is not repeated), keeping the current cell.
        ''' </summary>
        Friend Sub LayoutNow()
            _layoutPosted = False
            If Not _layoutDirty Then Return
            _layoutDirty = False
            Dim curRow = CurrentCellAddress.Y, curDc = CurrentDisplayColumn()
            Layouting = True
            Try
                If IsCurrentCellInEditMode Then EndEdit()
                MyBase.Columns.Clear()
                AllowUserToOrderColumns = AllowColMove
                Dim shown As New HashSet(Of C1DataColumn)
                For Each sp As Split In Splits
                    For Each dc As C1DisplayColumn In sp.DisplayColumns
                        If dc.Visible AndAlso shown.Add(dc.DataColumn) Then MyBase.Columns.Add(MakeColumn(sp, dc))
                    Next
                Next
                SizeHeader()
                If curRow >= 0 AndAlso curRow < MyBase.Rows.Count AndAlso MyBase.Columns.Count > 0 Then
                    Dim gc = If(curDc Is Nothing, Nothing, curDc.GridColumn())
                    If gc Is Nothing Then gc = MyBase.Columns(0)
                    CurrentCell = MyBase.Rows(curRow).Cells(gc.Index)
                End If
            Catch ex As InvalidOperationException
            Finally
                Layouting = False
            End Try
            _lastRow = CurrentCellAddress.Y : _lastCol = CurrentColIndex()
        End Sub

        Private Function MakeColumn(sp As Split, dc As C1DisplayColumn) As DataGridViewColumn
            Dim col = dc.DataColumn
            Dim gc As New DataGridViewTextBoxColumn()
            gc.Tag = dc
            gc.Name = col.DataField
            If _list IsNot Nothing AndAlso ListProperties().Find(col.DataField, True) IsNot Nothing Then gc.DataPropertyName = col.DataField
            gc.HeaderText = col.Caption
            gc.Width = Math.Max(dc.Width, gc.MinimumWidth)
            gc.ReadOnly = dc.Locked OrElse col.ReadOnly OrElse sp.Locked OrElse Not _allowUpdate
            gc.Resizable = If(dc.AllowSizing, DataGridViewTriState.True, DataGridViewTriState.False)
            gc.SortMode = If(TypeOf Me Is C1TrueDBGrid AndAlso DirectCast(Me, C1TrueDBGrid).AllowSort, DataGridViewColumnSortMode.Automatic, DataGridViewColumnSortMode.NotSortable)
            Dim cs As New DataGridViewCellStyle
            Style.ApplyTo(cs) : sp.Style.ApplyTo(cs) : dc.Style.ApplyTo(cs)
            gc.DefaultCellStyle = cs
            Dim hs As New DataGridViewCellStyle
            HeadingStyle.ApplyTo(hs) : sp.HeadingStyle.ApplyTo(hs) : dc.HeadingStyle.ApplyTo(hs)
            gc.HeaderCell.Style = hs
            Return gc
        End Function

        Friend Function CurrentDisplayColumn() As C1DisplayColumn
            If CurrentCell Is Nothing Then Return Nothing
            Return TryCast(MyBase.Columns(CurrentCell.ColumnIndex).Tag, C1DisplayColumn)
        End Function

        Friend Function DisplayColumnAt(gridColumn As Integer) As C1DisplayColumn
            If gridColumn < 0 OrElse gridColumn >= MyBase.Columns.Count Then Return Nothing
            Return TryCast(MyBase.Columns(gridColumn).Tag, C1DisplayColumn)
        End Function

        ''' <summary>Index of a display column within its own split.</summary>
        Friend Shared Function DisplayIndex(dc As C1DisplayColumn) As Integer
            If dc Is Nothing Then Return -1
            Return dc.Split.DisplayColumns.IndexOf(dc)
        End Function

        Private Function CurrentColIndex() As Integer
            Return DisplayIndex(CurrentDisplayColumn())
        End Function

        ''' <summary>The display columns on screen, left to right.</summary>
        Friend Function VisibleColumns() As List(Of C1DisplayColumn)
            LayoutNow()
            Return MyBase.Columns.Cast(Of DataGridViewColumn)().OrderBy(Function(c) c.DisplayIndex).Select(Function(c) DirectCast(c.Tag, C1DisplayColumn)).ToList()
        End Function
#End Region

#Region "Position"
        Private _lastRow As Integer = -1, _lastCol As Integer = -1
        Private _splitIndex As Integer

        ''' <summary>The current row (0 when there is none).</summary>
        Public Property Row As Integer
            Get
                Return Math.Max(CurrentCellAddress.Y, 0)
            End Get
            Set(value As Integer)
                MoveTo(value, -1)
            End Set
        End Property

        ''' <summary>Position of the current row in the bound list; -1 when the list is empty.</summary>
        Public Property Bookmark As Integer
            Get
                If DataRowCount = 0 Then Return -1
                Return Row
            End Get
            Set(value As Integer)
                Row = value
            End Set
        End Property

        ''' <summary>Index of the current column among the display columns of the current split.</summary>
        Public Property Col As Integer
            Get
                LayoutNow()
                ' As in C1, a grid with no current cell (no rows) still has a current column, the first.
                If CurrentCell Is Nothing Then Return 0
                Return CurrentColIndex()
            End Get
            Set(value As Integer)
                LayoutNow()
                Dim cols = Splits(Math.Min(SplitIndex, Splits.Count - 1)).DisplayColumns
                If value < 0 OrElse value >= cols.Count Then Return
                Dim gc = cols(value).GridColumn()
                If gc IsNot Nothing Then MoveTo(Row, gc.Index)
            End Set
        End Property

        Public Property SplitIndex As Integer
            Get
                Dim dc = CurrentDisplayColumn()
                If dc IsNot Nothing Then Return Splits.IndexOf(dc.Split)
                Return _splitIndex
            End Get
            Set(value As Integer)
                _splitIndex = value
                ' As in C1, the split set becomes the current one: the current cell moves into it.
                If value >= 0 AndAlso value < Splits.Count AndAlso SplitIndex <> value AndAlso Splits(value).DisplayColumns.Count > 0 Then
                    Dim gc = Splits(value).DisplayColumns(0).GridColumn()
                    If gc IsNot Nothing Then MoveTo(Row, gc.Index)
                End If
            End Set
        End Property

        Public ReadOnly Property FirstRow As Integer
            Get
                Return Math.Max(FirstDisplayedScrollingRowIndex, 0)
            End Get
        End Property

        Public ReadOnly Property VisibleRows As Integer
            Get
                Return DisplayedRowCount(False)
            End Get
        End Property

        Private Sub MoveTo(row As Integer, gridCol As Integer)
            LayoutNow()
            If row < 0 OrElse row >= MyBase.Rows.Count OrElse MyBase.Columns.Count = 0 Then Return
            If gridCol < 0 Then gridCol = If(CurrentCell IsNot Nothing, CurrentCell.ColumnIndex, FirstVisibleGridColumn())
            If gridCol < 0 Then Return
            Moving = True
            Try
                CurrentCell = MyBase.Rows(row).Cells(gridCol)
            Catch ex As InvalidOperationException
            Finally
                Moving = False
            End Try
        End Sub

        Private Function FirstVisibleGridColumn() As Integer
            Dim c = MyBase.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            Return If(c Is Nothing, -1, c.Index)
        End Function

        Public Sub MoveFirst()
            Row = 0
        End Sub
        Public Sub MoveLast()
            Row = DataRowCount - 1
        End Sub
        Public Sub MoveNext()
            Row = Row + 1
        End Sub
        Public Sub MovePrevious()
            Row = Row - 1
        End Sub

        ''' <summary>Row under a y position, or -1.</summary>
        Public Function RowContaining(y As Integer) As Integer
            Dim h = HitTest(RowHeadersWidth + 2, y)
            If h.RowIndex >= 0 Then Return h.RowIndex
            For i = 0 To MyBase.Rows.Count - 1
                Dim r = GetRowDisplayRectangle(i, False)
                If y >= r.Top AndAlso y < r.Bottom Then Return i
            Next
            Return -1
        End Function

        ''' <summary>Display column index (in its split) under an x position, or -1.</summary>
        Public Function ColContaining(x As Integer) As Integer
            For Each gc As DataGridViewColumn In MyBase.Columns
                Dim r = GetColumnDisplayRectangle(gc.Index, False)
                If r.Width > 0 AndAlso x >= r.Left AndAlso x < r.Right Then Return DisplayIndex(DisplayColumnAt(gc.Index))
            Next
            Return -1
        End Function

        Public Function SplitContaining(x As Integer, y As Integer) As Integer
            For Each gc As DataGridViewColumn In MyBase.Columns
                Dim r = GetColumnDisplayRectangle(gc.Index, False)
                If r.Width > 0 AndAlso x >= r.Left AndAlso x < r.Right Then Return Splits.IndexOf(DisplayColumnAt(gc.Index).Split)
            Next
            Return If(Splits.Count > 0, 0, -1)
        End Function

        ''' <summary>Row and display column of the cell at a point; False when the point is on no cell.</summary>
        Public Function CellContaining(x As Integer, y As Integer, ByRef rowAt As Integer, ByRef colAt As Integer) As Boolean
            rowAt = RowContaining(y) : colAt = ColContaining(x)
            Return rowAt >= 0 AndAlso colAt >= 0
        End Function

        Public Function PointAt(p As Point) As PointAtEnum
            Return PointAt(p.X, p.Y)
        End Function

        Public Function PointAt(x As Integer, y As Integer) As PointAtEnum
            Dim h = HitTest(x, y)
            If h.Type = DataGridViewHitTestType.ColumnHeader OrElse h.Type = DataGridViewHitTestType.TopLeftHeader Then
                If y < GridCaptionBand Then Return PointAtEnum.AtCaption
                If y < GridCaptionBand + SplitCaptionBand Then Return PointAtEnum.AtSplitHeader
            End If
            Select Case h.Type
                Case DataGridViewHitTestType.Cell : Return PointAtEnum.AtDataArea
                Case DataGridViewHitTestType.ColumnHeader : Return PointAtEnum.AtColumnHeader
                Case DataGridViewHitTestType.RowHeader : Return PointAtEnum.AtRowSelect
                Case DataGridViewHitTestType.TopLeftHeader : Return PointAtEnum.AtColumnHeader
            End Select
            Return PointAtEnum.NotInGrid
        End Function

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            If Layouting OrElse CurrentCell Is Nothing Then Return
            Dim r = CurrentCellAddress.Y, c = CurrentColIndex()
            If r = _lastRow AndAlso c = _lastCol Then Return
            Dim lr = _lastRow, lc = _lastCol
            _lastRow = r : _lastCol = c
            OnRowColChange(New RowColChangeEventArgs(lr, lc))
        End Sub

        Protected Overridable Sub OnRowColChange(e As RowColChangeEventArgs)
        End Sub
#End Region

#Region "Editing"
        ''' <summary>Commits the cell being edited and the current row to the bound list.</summary>
        Public Shadows Sub Update()
            If IsCurrentCellInEditMode Then CommitEditedCell()
            If IsCurrentCellInEditMode Then EndEdit()
            Dim item = TryCast(RowItem(Row), IEditableObject)
            If item IsNot Nothing Then item.EndEdit()
            Dim cm = If(BindingContext Is Nothing OrElse _list Is Nothing, Nothing, TryCast(BindingContext(_list), CurrencyManager))
            If cm IsNot Nothing Then cm.EndCurrentEdit()
        End Sub

        ''' <summary>Writes the value being typed into the cell to the data source (EndEdit alone leaves it unwritten here).</summary>
        Protected Overridable Sub CommitEditedCell()
            CommitEdit(DataGridViewDataErrorContexts.Commit)
        End Sub

        Public Sub UpdateData()
            Update()
        End Sub

        ''' <summary>The control editing the current cell, or Nothing.</summary>
        Public ReadOnly Property Editor As Control
            Get
                Return EditingControl
            End Get
        End Property

        Public Property SelectionLength As Integer
            Get
                Dim t = TryCast(EditingControl, TextBoxBase)
                Return If(t Is Nothing, 0, t.SelectionLength)
            End Get
            Set(value As Integer)
                Dim t = TryCast(EditingControl, TextBoxBase)
                If t IsNot Nothing Then t.SelectionLength = value
            End Set
        End Property

        Public ReadOnly Property CurrentDataBoundItem As Object
            Get
                Return RowItem(Row)
            End Get
        End Property

        ''' <summary>A cell's editor is part of the grid: focus going into it is not the grid losing focus.</summary>
        Protected Overrides Sub OnLostFocus(e As EventArgs)
            If Not IsCurrentCellInEditMode Then MyBase.OnLostFocus(e)
        End Sub

        ''' <summary>Makes a cell current: row, and display column of the current split.</summary>
        Public Sub SetActiveCell(row As Integer, col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub

        Public Property EditActive As Boolean
            Get
                Return IsCurrentCellInEditMode
            End Get
            Set(value As Boolean)
                ' Ending the edit writes the value to the data source, whose row the callers then save.
                If value Then
                    BeginEdit(True)
                Else
                    Update()
                End If
            End Set
        End Property

        Public Sub RefetchRow()
            InvalidateRow(Row)
        End Sub
        Public Sub RefetchRow(row As Integer)
            If row >= 0 AndAlso row < MyBase.Rows.Count Then InvalidateRow(row)
        End Sub
        Public Sub RefreshRow()
            RefetchRow()
        End Sub
        Public Sub RefreshRow(row As Integer)
            RefetchRow(row)
        End Sub
        Public Sub Delete()
            Dim item = RowItem(Row)
            Dim drv = TryCast(item, DataRowView)
            If drv IsNot Nothing Then drv.Delete() Else BoundList()?.Remove(item)
        End Sub

        ''' <summary>The current row's value in a column given by index or name.</summary>
        Default Public Shadows Property Item(row As Integer, col As Object) As Object
            Get
                Return ColumnFor(col).CellValue(row)
            End Get
            Set(value As Object)
                SetCellValue(row, ColumnFor(col), value)
            End Set
        End Property

        Private Function ColumnFor(col As Object) As C1DataColumn
            If TypeOf col Is C1DataColumn Then Return DirectCast(col, C1DataColumn)
            If TypeOf col Is String Then Return Columns(CStr(col))
            Return Columns(CInt(col))
        End Function

        Protected Overrides Sub OnDataError(displayErrorDialogIfNoHandler As Boolean, e As DataGridViewDataErrorEventArgs)
            e.ThrowException = False
        End Sub

        Friend Shared Function IsCheckBox(dc As C1DisplayColumn) As Boolean
            Return dc IsNot Nothing AndAlso dc.DataColumn.ValueItems.Presentation = PresentationEnum.CheckBox
        End Function

        ''' <summary>Display text through the column's value items, translation and number format (none for check boxes, which are drawn).</summary>
        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If dc Is Nothing OrElse e.RowIndex < 0 Then Return
            e.Value = If(IsCheckBox(dc), "", dc.DataColumn.FormatValue(e.Value, e.RowIndex))
            e.FormattingApplied = True
            CellLook(dc, e.RowIndex, e.CellStyle)
        End Sub

        ''' <summary>Mono's rebind leaves the current cell of a row the cleared list no longer has; that cell is not left again.</summary>
        Protected Overrides Sub OnCellLeave(e As DataGridViewCellEventArgs)
            If e.RowIndex < Rows.Count Then MyBase.OnCellLeave(e)
        End Sub

        Protected Overridable Sub CellLook(dc As C1DisplayColumn, row As Integer, cs As DataGridViewCellStyle)
            Dim st = If(row Mod 2 = 0, EvenRowStyle, OddRowStyle)
            If AlternatingRows Then st.ApplyTo(cs)
        End Sub

        ''' <summary>Typed text back to the column's value (value item and drop-down translation).</summary>
        Protected Overrides Sub OnCellParsing(e As DataGridViewCellParsingEventArgs)
            MyBase.OnCellParsing(e)
            Dim dc = DisplayColumnAt(e.ColumnIndex)
            If dc Is Nothing Then Return
            Dim col = dc.DataColumn
            Dim t = If(e.DesiredType, GetType(Object))
            Try
                e.Value = ToFieldType(col.ParseText(Convert.ToString(e.Value)), t)
                e.ParsingApplied = True
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            End Try
        End Sub
#End Region

    End Class

End Namespace
