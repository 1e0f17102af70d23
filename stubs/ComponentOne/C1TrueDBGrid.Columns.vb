' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid): data columns, splits and their display
' columns, and the selection collections. Written from the project's callers.
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid.BaseGrid

Namespace C1.Win.C1TrueDBGrid

    ''' <summary>A field of the grid: what it binds to, its caption, format and value translation.</summary>
    Public Class C1DataColumn
        Friend Grid As Frame
        Private _caption As String = "", _field As String = "", _numberFormat As String = ""
        Private _dropDown As C1TrueDBDropdown

        Public Property DataType As Type = GetType(String)
        Public ReadOnly Property ValueItems As New ValueItems With {.Column = Me}
        Public Property Tag As Object
        Public Property DataWidth As Integer
        Public Property DefaultValue As String = ""
        Public Property EditMask As String = ""
        Public Property EditMaskUpdate As Boolean
        Public Property NullText As String = ""
        Public Property [ReadOnly] As Boolean
        Public Property SortDirection As SortDirEnum
        Public Property FilterText As String = ""
        Public Property FooterText As String = ""
        Public Property Level As Integer
        Public Property Editor As Control

        Public Sub New()
        End Sub
        Public Sub New(caption As String, dataType As Type)
            Me.New(caption, caption, dataType)
        End Sub
        Public Sub New(caption As String, dataField As String, dataType As Type)
            _caption = caption : _field = dataField : Me.DataType = dataType
        End Sub

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = value : Changed()
            End Set
        End Property
        Public Property DataField As String
            Get
                Return _field
            End Get
            Set(value As String)
                _field = If(value, "") : Changed()
            End Set
        End Property
        Public Property NumberFormat As String
            Get
                Return _numberFormat
            End Get
            Set(value As String)
                _numberFormat = If(value, "") : Changed()
            End Set
        End Property
        ''' <summary>Drop-down list opened from this column's cells; the chosen row's ValueMember goes into the cell.</summary>
        Public Property DropDown As C1TrueDBDropdown
            Get
                Return _dropDown
            End Get
            Set(value As C1TrueDBDropdown)
                _dropDown = value : Changed()
            End Set
        End Property
        Public ReadOnly Property Name As String
            Get
                Return _caption
            End Get
        End Property

        Friend Sub Changed()
            If Grid IsNot Nothing Then Grid.LayoutChanged()
        End Sub

        ''' <summary>The value of this column in the current row (the value being typed while the cell is edited); DBNull, as in C1, when the grid has no current row.</summary>
        Public Property Value As Object
            Get
                If Grid Is Nothing Then Return Nothing
                If Grid.PendingColumn Is Me Then Return Grid.PendingValue
                If Grid.RowItem(Grid.Row) Is Nothing Then Return DBNull.Value
                Return CellValue(Grid.Row)
            End Get
            Set(value As Object)
                If Grid Is Nothing Then Return
                If Grid.PendingColumn Is Me Then Grid.PendingValue = value : Grid.PendingSet = True : Return
                Grid.SetCellValue(Grid.Row, Me, value)
            End Set
        End Property

        ''' <summary>The current row's value as displayed.</summary>
        Public Property Text As String
            Get
                Return FormatValue(Value, If(Grid Is Nothing, -1, Grid.Row))
            End Get
            Set(value As String)
                Me.Value = ParseText(value)
            End Set
        End Property

        Public Function CellValue(row As Integer) As Object
            If Grid Is Nothing Then Return Nothing
            Return Frame.FieldValue(Grid.RowItem(row), _field)
        End Function

        Public Function CellText(row As Integer) As String
            Return FormatValue(CellValue(row), row)
        End Function

        ''' <summary>Display text of a value: value items, drop-down translation, NumberFormat or the FormatText event.</summary>
        Friend Function FormatValue(v As Object, row As Integer) As String
            If ValueItems.Translate Then
                Dim vi = ValueItems.Find(v)
                If vi IsNot Nothing Then Return If(vi.DisplayValue, "").ToString()
            End If
            If _dropDown IsNot Nothing AndAlso _dropDown.ValueTranslate Then
                Dim shown = _dropDown.Translate(v)
                If shown IsNot Nothing Then v = shown
            End If
            If v Is Nothing OrElse IsDBNull(v) Then Return NullText
            Dim s = Convert.ToString(v)
            Select Case _numberFormat
                Case "", "General", "Edit Mask"
                    ' A date is shown as VB's general date: a date without its time, a time without its date.
                    If TypeOf v Is Date Then s = CStr(v)
                Case "FormatText Event"
                    Dim c = TryCast(Grid, C1TrueDBGrid)
                    If c IsNot Nothing Then s = c.RaiseFormatText(Me, row, s)
                Case Else
                    If TypeOf v Is IFormattable Then s = Format(v, _numberFormat)
            End Select
            Return s
        End Function

        ''' <summary>Typed text back to a value of the column's type; empty text gives DBNull for non-text columns.</summary>
        Friend Function ParseText(text As String) As Object
            If ValueItems.Translate Then
                Dim vi = ValueItems.Values.Find(Function(x) String.Equals(Convert.ToString(x.DisplayValue), text, StringComparison.Ordinal))
                If vi IsNot Nothing Then Return vi.Value
            End If
            If _dropDown IsNot Nothing AndAlso _dropDown.ValueTranslate Then Return _dropDown.Untranslate(text)
            Return text
        End Function

        Public Overrides Function ToString() As String
            Return _caption
        End Function
    End Class

    ''' <summary>The grid's data columns, found by index, caption or data field.</summary>
    Public Class C1DataColumnCollection
        Inherits CollectionBase
        Private ReadOnly _grid As Frame
        Friend Sub New(grid As Frame)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As C1DataColumn
            Get
                Return DirectCast(List(index), C1DataColumn)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As C1DataColumn
            Get
                Dim i = IndexOf(name)
                If i < 0 Then Throw New ArgumentException("No column named " & name)
                Return Item(i)
            End Get
        End Property

        Public Overloads Function IndexOf(column As C1DataColumn) As Integer
            Return List.IndexOf(column)
        End Function
        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If String.Equals(Item(i).Caption, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            For i = 0 To Count - 1
                If String.Equals(Item(i).DataField, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function
        Public Function Contains(name As String) As Boolean
            Return IndexOf(name) >= 0
        End Function

        Public Function Add(column As C1DataColumn) As Integer
            _grid.UserColumns = True
            Return List.Add(column)
        End Function
        Public Sub Insert(index As Integer, column As C1DataColumn)
            _grid.UserColumns = True
            List.Insert(index, column)
        End Sub
        Public Sub Remove(column As C1DataColumn)
            List.Remove(column)
        End Sub

        ' Each data column gets a display column in every split and loses them when it goes.
        Protected Overrides Sub OnInsertComplete(index As Integer, value As Object)
            Dim c = DirectCast(value, C1DataColumn)
            c.Grid = _grid
            For Each sp As Split In _grid.Splits
                sp.DisplayColumns.AddNew(c)
            Next
            _grid.LayoutChanged()
        End Sub
        Protected Overrides Sub OnRemoveComplete(index As Integer, value As Object)
            For Each sp As Split In _grid.Splits
                sp.DisplayColumns.RemoveFor(DirectCast(value, C1DataColumn))
            Next
            _grid.LayoutChanged()
        End Sub
        Protected Overrides Sub OnClearComplete()
            For Each sp As Split In _grid.Splits
                sp.DisplayColumns.Clear()
            Next
            _grid.LayoutChanged()
        End Sub
    End Class

    ''' <summary>How a data column shows in one split: visibility, width, lock, styles, cell button.</summary>
    Public Class C1DisplayColumn
        Friend Split As Split
        Private _visible As Boolean = True, _width As Integer = 100, _locked As Boolean, _button As Boolean
        Private ReadOnly _style As New Style, _heading As New Style

        Friend Sub New(split As Split, column As C1DataColumn)
            Me.Split = split : DataColumn = column
            _style.Owner = split.Grid : _heading.Owner = split.Grid
        End Sub

        Public ReadOnly Property DataColumn As C1DataColumn
        Public Property AllowSizing As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AutoDropDown As Boolean
        Public Property AutoComplete As Boolean
        Public Property ButtonAlways As Boolean
        Public Property ButtonText As Boolean
        Public Property DropDownList As Boolean
        Public Property FetchStyle As Boolean
        Public Property Frozen As Boolean
        Public Property MinWidth As Integer
        Public Property HeaderDivider As Boolean = True
        Public Property ColumnDivider As New GridLines
        Public Property OwnerDraw As Boolean
        Public Property EditorStyle As New Style
        Public Property FooterStyle As New Style

        Public ReadOnly Property Name As String
            Get
                Return DataColumn.Caption
            End Get
        End Property
        Public ReadOnly Property Style As Style
            Get
                Return _style
            End Get
        End Property
        Public ReadOnly Property HeadingStyle As Style
            Get
                Return _heading
            End Get
        End Property
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                If _visible <> value Then _visible = value : Changed()
            End Set
        End Property
        Public Property Width As Integer
            Get
                Dim gc = GridColumn()
                Return If(gc IsNot Nothing, gc.Width, _width)
            End Get
            Set(value As Integer)
                _width = Math.Max(value, 0)
                Dim gc = GridColumn()
                If gc IsNot Nothing Then
                    Split.Grid.Layouting = True
                    gc.Width = Math.Max(_width, gc.MinimumWidth)
                    Split.Grid.Layouting = False
                End If
            End Set
        End Property
        Public Property Locked As Boolean
            Get
                Return _locked
            End Get
            Set(value As Boolean)
                _locked = value : Changed()
            End Set
        End Property
        ''' <summary>Shows a button at the cell's right edge; clicking it opens the drop-down or raises ButtonClick.</summary>
        Public Property Button As Boolean
            Get
                Return _button
            End Get
            Set(value As Boolean)
                _button = value : Changed()
            End Set
        End Property

        Friend Function GridColumn() As DataGridViewColumn
            If Split Is Nothing OrElse Split.Grid Is Nothing Then Return Nothing
            For Each gc As DataGridViewColumn In Split.Grid.ViewColumns
                If gc.Tag Is Me Then Return gc
            Next
            Return Nothing
        End Function

        ''' <summary>Sets the width to fit the header and the cells.</summary>
        Public Sub AutoSize()
            Split.Grid.LayoutNow()
            Dim gc = GridColumn()
            If gc IsNot Nothing Then
                Split.Grid.AutoResizeColumn(gc.Index, DataGridViewAutoSizeColumnMode.AllCells)
                _width = gc.Width
            Else
                _width = TextRenderer.MeasureText(DataColumn.Caption, Split.Grid.Font).Width + 8
            End If
        End Sub

        Private Sub Changed()
            If Split IsNot Nothing AndAlso Split.Grid IsNot Nothing Then Split.Grid.LayoutChanged()
        End Sub

        Friend Property StoredWidth As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return DataColumn.Caption
        End Function
    End Class

    ''' <summary>The display columns of a split, in display order. Removing one hides it from the split.</summary>
    Public Class C1DisplayColumnCollection
        Inherits CollectionBase
        Private ReadOnly _split As Split
        Friend Sub New(split As Split)
            _split = split
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As C1DisplayColumn
            Get
                Return DirectCast(List(index), C1DisplayColumn)
            End Get
        End Property
        Default Public ReadOnly Property Item(name As String) As C1DisplayColumn
            Get
                For Each d As C1DisplayColumn In List
                    If String.Equals(d.DataColumn.Caption, name, StringComparison.OrdinalIgnoreCase) Then Return d
                Next
                For Each d As C1DisplayColumn In List
                    If String.Equals(d.DataColumn.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return d
                Next
                Throw New ArgumentException("No column named " & name)
            End Get
        End Property
        Default Public ReadOnly Property Item(column As C1DataColumn) As C1DisplayColumn
            Get
                For Each d As C1DisplayColumn In List
                    If d.DataColumn Is column Then Return d
                Next
                Return Nothing
            End Get
        End Property

        Public Overloads Function IndexOf(column As C1DisplayColumn) As Integer
            Return List.IndexOf(column)
        End Function
        Public Overloads Function IndexOf(column As C1DataColumn) As Integer
            Return List.IndexOf(Item(column))
        End Function
        Public Overloads Function IndexOf(name As String) As Integer
            For i = 0 To Count - 1
                If String.Equals(Item(i).DataColumn.Caption, name, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(Item(i).DataColumn.DataField, name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function
        Public Sub Insert(index As Integer, column As C1DisplayColumn)
            column.Split = _split
            List.Insert(Math.Min(Math.Max(index, 0), Count), column)
        End Sub
        Public Sub Add(column As C1DisplayColumn)
            Insert(Count, column)
        End Sub
        Public Sub Remove(column As C1DisplayColumn)
            List.Remove(column)
        End Sub
        Friend Sub AddNew(column As C1DataColumn)
            List.Add(New C1DisplayColumn(_split, column))
        End Sub
        Friend Sub RemoveFor(column As C1DataColumn)
            Dim d = Item(column)
            If d IsNot Nothing Then List.Remove(d)
        End Sub

        Protected Overrides Sub OnInsertComplete(index As Integer, value As Object)
            Changed()
        End Sub
        Protected Overrides Sub OnRemoveComplete(index As Integer, value As Object)
            Changed()
        End Sub
        Protected Overrides Sub OnClearComplete()
            Changed()
        End Sub
        Private Sub Changed()
            If _split.Grid IsNot Nothing Then _split.Grid.LayoutChanged()
        End Sub
    End Class

    ''' <summary>A vertical pane of the grid with its own display columns and look.</summary>
    Public Class Split
        Friend Grid As Frame
        Friend Sub New(grid As Frame)
            Me.Grid = grid
            DisplayColumns = New C1DisplayColumnCollection(Me)
            For Each s In {Style, HeadingStyle, CaptionStyle, EditorStyle, FooterStyle, EvenRowStyle, OddRowStyle, HighLightRowStyle, RecordSelectorStyle, SelectedStyle, InactiveStyle}
                s.Owner = grid
            Next
        End Sub

        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection
        Private _caption As String = "", _captionHeight As Integer = 17, _columnCaptionHeight As Integer = 17
        ''' <summary>The split's caption; a split with one shows a caption bar of CaptionHeight above its column captions.</summary>
        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(value As String)
                _caption = If(value, "") : Grid.SizeHeader()
            End Set
        End Property
        Public Property CaptionHeight As Integer
            Get
                Return _captionHeight
            End Get
            Set(value As Integer)
                _captionHeight = value : Grid.SizeHeader()
            End Set
        End Property
        Public Property ColumnCaptionHeight As Integer
            Get
                Return _columnCaptionHeight
            End Get
            Set(value As Integer)
                _columnCaptionHeight = value : Grid.SizeHeader()
            End Set
        End Property
        Public Property ColumnFooterHeight As Integer = 17
        Public Property AllowColMove As Boolean = True
        Public Property AllowColSelect As Boolean = True
        Public Property AllowFocus As Boolean = True
        Public Property AllowRowSelect As Boolean = True
        Public Property AllowRowSizing As RowSizingEnum
        Public Property AllowHorizontalSizing As Boolean = True
        Public Property AllowVerticalSizing As Boolean = True
        Public Property AlternatingRowStyle As Boolean
        Public Property ExtendRightColumn As Boolean
        Public Property FetchRowStyles As Boolean
        Public Property FilterBar As Boolean
        Public Property Locked As Boolean
        Public Property MarqueeStyle As MarqueeEnum
        Public Property RecordSelectors As Boolean = True
        Public Property SplitSize As Integer = 1
        Public Property SplitSizeMode As SizeModeEnum
        Public Property MinWidth As Integer
        Public Property Name As String = ""
        Public Property HorizontalOffset As Integer
        Public Property HScrollBar As New GridScrollBar
        Public Property VScrollBar As New GridScrollBar
        Public Property Style As New Style
        Public Property HeadingStyle As New Style
        Public Property CaptionStyle As New Style
        Public Property EditorStyle As New Style
        Public Property FooterStyle As New Style
        Public Property EvenRowStyle As New Style
        Public Property OddRowStyle As New Style
        Public Property HighLightRowStyle As New Style
        Public Property RecordSelectorStyle As New Style
        Public Property SelectedStyle As New Style
        Public Property InactiveStyle As New Style

        ''' <summary>The displayed rows of the split.</summary>
        Public ReadOnly Property Rows As List(Of ViewRow)
            Get
                Dim l As New List(Of ViewRow)
                For i = 0 To Grid.DataRowCount - 1
                    l.Add(New ViewRow(Grid, i))
                Next
                Return l
            End Get
        End Property

        ''' <summary>Bounds, in grid coordinates, of a cell given by row and display column index of this split.</summary>
        Public Function GetCellBounds(row As Integer, col As Integer) As Rectangle
            Grid.LayoutNow()
            Dim gc = DisplayColumns(col).GridColumn()
            If gc Is Nothing Then Return Rectangle.Empty
            Return Grid.GetCellDisplayRectangle(gc.Index, row, False)
        End Function
    End Class

    Public Class SplitCollection
        Inherits CollectionBase
        Friend Sub New()
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Split
            Get
                Return DirectCast(List(index), Split)
            End Get
        End Property
        ''' <summary>
        ''' This stub ignores the row argument and returns the split at index col, so its splits
        ''' form a single row. True DBGrid can arrange splits in rows as well as columns and uses
        ''' both indexes to pick one.
        ''' </summary>
        Default Public ReadOnly Property Item(row As Integer, col As Integer) As Split
            Get
                Return Item(col)
            End Get
        End Property
        Public Function IndexOf(split As Split) As Integer
            Return List.IndexOf(split)
        End Function
        Friend Sub Add(split As Split)
            List.Add(split)
        End Sub
        Friend Sub Insert(index As Integer, split As Split)
            List.Insert(index, split)
        End Sub
    End Class

    ''' <summary>Indexes of the rows selected through the record selectors (or by code).</summary>
    Public Class SelectedRowCollection
        Inherits CollectionBase
        Private ReadOnly _grid As Frame
        Friend Sub New(grid As Frame)
            _grid = grid
        End Sub
        Default Public ReadOnly Property Item(index As Integer) As Integer
            Get
                Return CInt(List(index))
            End Get
        End Property
        Public Function Add(row As Integer) As Integer
            If List.Contains(row) Then Return List.IndexOf(row)
            Dim i = List.Add(row)
            _grid.Invalidate()
            Return i
        End Function
        Public Sub Remove(row As Integer)
            List.Remove(row)
            _grid.Invalidate()
        End Sub
        Public Function Contains(row As Integer) As Boolean
            Return List.Contains(row)
        End Function
        Public Function IndexOf(row As Integer) As Integer
            Return List.IndexOf(row)
        End Function
        Protected Overrides Sub OnClearComplete()
            _grid.Invalidate()
        End Sub
    End Class

    ''' <summary>Data columns selected by clicking their headers.</summary>
    Public Class SelectedColumnCollection
        Inherits List(Of C1DataColumn)
    End Class

End Namespace
