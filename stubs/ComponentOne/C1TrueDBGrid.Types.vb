' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid): the enums, styles, value items, event
' arguments and print settings the project uses. Written from the project's callers.
Imports System.ComponentModel

Namespace C1.Win.C1TrueDBGrid

    Public Enum PresentationEnum
        Normal
        RadioButton
        ComboBox
        SortedComboBox
        CheckBox
    End Enum

    Public Enum MarqueeEnum
        DottedCellBorder
        SolidCellBorder
        HighlightCell
        HighlightRow
        HighlightRowRaiseCell
        NoMarquee
        FloatingEditor
        DottedRowBorder
    End Enum

    Public Enum AlignHorzEnum
        General
        Near
        Center
        Far
        Justify
    End Enum

    Public Enum AlignVertEnum
        Top
        Center
        Bottom
    End Enum

    Public Enum RowSizingEnum
        None
        AllRows
        IndividualRows
        Disabled
    End Enum

    Public Enum MultiSelectEnum
        None
        Simple
        Extended
    End Enum

    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
        Office2007Black
        Office2007Silver
        Office2010Blue
        Office2010Black
        Office2010Silver
        VS2012
        VS2013DarkBlue
    End Enum

    Public Enum FlatModeEnum
        Standard
        Flat
        Popup
        System
    End Enum

    Public Enum TabActionEnum
        ControlNavigation
        ColumnNavigation
        GridNavigation
        GridColumnNavigation
    End Enum

    Public Enum BorderTypeEnum
        None
        Flat
        Raised
        Inset
        Groove
        Fillet
    End Enum

    Public Enum SortDirEnum
        None
        Ascending
        Descending
    End Enum

    Public Enum SizeModeEnum
        Scalable
        Exact
        NumberOfColumns
    End Enum

    Public Enum DirectionAfterEnterEnum
        MoveNone
        MoveRight
        MoveDown
        MoveLeft
        MoveUp
    End Enum

    Public Enum LineStyleEnum
        None
        [Single]
        [Double]
        Raised
        Inset
    End Enum

    Public Enum ScrollBarStyleEnum
        None
        Always
        Automatic
    End Enum

    Public Enum PointAtEnum
        NotInGrid
        AtCaption
        AtSplitHeader
        AtSplitSizeBox
        AtRowSelect
        AtRowSize
        AtColumnHeader
        AtColumnFooter
        AtColumnSize
        AtDataArea
        AtGroupArea
        AtGroupHeader
        AtFilterBar
    End Enum

    Public Enum DataViewEnum
        Normal
        Inverted
        Form
        GroupBy
        MultipleLines
        Hierarchical
    End Enum

    <Flags>
    Public Enum CellStyleFlag
        NormalCell = 0
        CurrentCell = 1
        MarqueeRow = 2
        UpdatedCell = 4
        SelectedRow = 8
        AllCells = 15
    End Enum

    ''' <summary>Border settings of a style (look only).</summary>
    Public Class GridBorder
        Public Property BorderType As BorderTypeEnum
        Public Property Color As Color
        Public Property Left As Integer
        Public Property Right As Integer
        Public Property Top As Integer
        Public Property Bottom As Integer
    End Class

    ''' <summary>Row/column divider lines (look only).</summary>
    Public Class GridLines
        Public Property Color As Color = SystemColors.ControlDark
        Public Property Style As LineStyleEnum = LineStyleEnum.Single
    End Class

    ''' <summary>Scroll bar settings of a grid or split (look only).</summary>
    Public Class GridScrollBar
        Public Property Style As ScrollBarStyleEnum = ScrollBarStyleEnum.Automatic
        Public Property Visible As Boolean = True
        Public Property Width As Integer = SystemInformation.VerticalScrollBarWidth
        Public Property Height As Integer = SystemInformation.HorizontalScrollBarHeight
    End Class

    ''' <summary>
    ''' Cell look. Only the values that were set are applied over the grid's own look, so a style
    ''' set on a column overrides the split's, which overrides the grid's.
    ''' </summary>
    Public Class Style
        Friend Owner As Control
        ''' <summary>False for the passing styles of the Fetch... events: changing them needs no new layout.</summary>
        Friend Live As Boolean = True
        Private _back, _back2, _fore As Color
        Private _font As Font
        Private _h As AlignHorzEnum = AlignHorzEnum.General
        Private _v As AlignVertEnum?
        Private _wrap As Boolean?

        Public Property Name As String = ""
        Public Property Borders As New GridBorder
        Public Property Trimming As StringTrimming = StringTrimming.Character
        Public Property Locked As Boolean

        Public Property BackColor As Color
            Get
                Return If(_back.IsEmpty AndAlso Owner IsNot Nothing, SystemColors.Window, _back)
            End Get
            Set(value As Color)
                _back = value : Changed()
            End Set
        End Property
        Public Property BackColor2 As Color
            Get
                Return _back2
            End Get
            Set(value As Color)
                _back2 = value : Changed()
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return If(_fore.IsEmpty, SystemColors.WindowText, _fore)
            End Get
            Set(value As Color)
                _fore = value : Changed()
            End Set
        End Property
        Public Property Font As Font
            Get
                Return If(_font, If(Owner IsNot Nothing, Owner.Font, Control.DefaultFont))
            End Get
            Set(value As Font)
                _font = value : Changed()
            End Set
        End Property
        Public Property HorizontalAlignment As AlignHorzEnum
            Get
                Return _h
            End Get
            Set(value As AlignHorzEnum)
                _h = value : Changed()
            End Set
        End Property
        Public Property VerticalAlignment As AlignVertEnum
            Get
                Return If(_v, AlignVertEnum.Center)
            End Get
            Set(value As AlignVertEnum)
                _v = value : Changed()
            End Set
        End Property
        Public Property WrapText As Boolean
            Get
                Return If(_wrap, False)
            End Get
            Set(value As Boolean)
                _wrap = value : Changed()
            End Set
        End Property

        Public Sub Reset()
            _back = Color.Empty : _back2 = Color.Empty : _fore = Color.Empty : _font = Nothing
            _h = AlignHorzEnum.General : _v = Nothing : _wrap = Nothing
            Changed()
        End Sub

        Public Sub ResetBackColor()
            _back = Color.Empty : Changed()
        End Sub

        Private Sub Changed()
            Dim g = TryCast(Owner, BaseGrid.Frame)
            If Live AndAlso g IsNot Nothing Then g.LayoutChanged()
        End Sub

        ''' <summary>Puts the values set on this style onto a Windows Forms cell style.</summary>
        Friend Sub ApplyTo(cs As DataGridViewCellStyle)
            If Not _back.IsEmpty Then cs.BackColor = _back
            If Not _fore.IsEmpty Then cs.ForeColor = _fore
            If _font IsNot Nothing Then cs.Font = _font
            If _wrap.HasValue Then cs.WrapMode = If(_wrap.Value, DataGridViewTriState.True, DataGridViewTriState.False)
            If _h <> AlignHorzEnum.General OrElse _v.HasValue Then
                Dim h = If(_h = AlignHorzEnum.Center, 1, If(_h = AlignHorzEnum.Far, 2, 0))
                Dim v = If(_v.HasValue, CInt(_v.Value), 1)
                Dim a() As DataGridViewContentAlignment = {
                    DataGridViewContentAlignment.TopLeft, DataGridViewContentAlignment.TopCenter, DataGridViewContentAlignment.TopRight,
                    DataGridViewContentAlignment.MiddleLeft, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleRight,
                    DataGridViewContentAlignment.BottomLeft, DataGridViewContentAlignment.BottomCenter, DataGridViewContentAlignment.BottomRight}
                cs.Alignment = a(v * 3 + h)
            End If
        End Sub
    End Class

    ''' <summary>Named styles of a grid ("Normal", "Heading", ...).</summary>
    Public Class GridStyleCollection
        Inherits List(Of Style)
        Private ReadOnly _owner As Control
        Friend Sub New(owner As Control)
            _owner = owner
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As Style
            Get
                Dim s = Find(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If s Is Nothing Then
                    s = New Style With {.Name = name, .Owner = _owner}
                    Add(s)
                End If
                Return s
            End Get
        End Property
    End Class

    ''' <summary>One data value and the text shown for it.</summary>
    Public Class ValueItem
        Public Property Value As Object
        Public Property DisplayValue As Object
        Public Sub New()
        End Sub
        Public Sub New(value As Object, displayValue As Object)
            Me.Value = value
            Me.DisplayValue = displayValue
        End Sub
    End Class

    Public Class ValueItemCollection
        Inherits List(Of ValueItem)
    End Class

    ''' <summary>Value translation and check-box presentation of a data column.</summary>
    Public Class ValueItems
        Friend Column As C1DataColumn
        Private _presentation As PresentationEnum
        Public ReadOnly Property Values As New ValueItemCollection
        Public Property Translate As Boolean
        Public Property CycleOnClick As Boolean
        Public Property DefaultItem As Integer = -1
        Public Property Validate As Boolean
        Public Property MaxComboItems As Integer = 5
        Public Property Presentation As PresentationEnum
            Get
                Return _presentation
            End Get
            Set(value As PresentationEnum)
                _presentation = value
                If Column IsNot Nothing Then Column.Changed()
            End Set
        End Property

        Friend Function Find(value As Object) As ValueItem
            Dim s = If(value Is Nothing OrElse IsDBNull(value), "", value.ToString())
            Return Values.Find(Function(v) String.Equals(If(v.Value Is Nothing, "", v.Value.ToString()), s, StringComparison.Ordinal))
        End Function

        ''' <summary>Whether a value shows as checked: its display value (or the value itself) reads as true.</summary>
        Friend Function IsChecked(value As Object) As Boolean
            Dim vi = Find(value)
            Dim shown = If(vi IsNot Nothing, vi.DisplayValue, value)
            If shown Is Nothing OrElse IsDBNull(shown) Then Return False
            If TypeOf shown Is Boolean Then Return CBool(shown)
            Dim s = shown.ToString().Trim()
            Return s = "1" OrElse s = "-1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The data value for a checked or unchecked box: the first item showing that state.</summary>
        Friend Function CheckedValue(wantChecked As Boolean, dataType As Type) As Object
            For Each v In Values
                If IsChecked(v.Value) = wantChecked Then Return v.Value
            Next
            If dataType Is GetType(Boolean) OrElse dataType Is Nothing OrElse dataType Is GetType(Object) Then Return wantChecked
            If dataType Is GetType(String) Then Return If(wantChecked, "1", "0")
            Return Convert.ChangeType(If(wantChecked, 1, 0), dataType)
        End Function
    End Class

    Public Class RowColChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property LastRow As Integer
        Public ReadOnly Property LastCol As Integer
        Public Sub New(lastRow As Integer, lastCol As Integer)
            Me.LastRow = lastRow : Me.LastCol = lastCol
        End Sub
    End Class

    Public Class ColEventArgs
        Inherits EventArgs
        Public ReadOnly Property ColIndex As Integer
        Public ReadOnly Property Column As C1DisplayColumn
        Public Sub New(colIndex As Integer, column As C1DisplayColumn)
            Me.ColIndex = colIndex : Me.Column = column
        End Sub
    End Class

    Public Class CancelEventArgs
        Inherits EventArgs
        Public Property Cancel As Boolean
    End Class

    Public Class BeforeColUpdateEventArgs
        Inherits ColEventArgs
        Public Property OldValue As Object
        Public Property Cancel As Boolean
        Public Sub New(colIndex As Integer, column As C1DisplayColumn, oldValue As Object)
            MyBase.New(colIndex, column)
            Me.OldValue = oldValue
        End Sub
    End Class

    Public Class BeforeColEditEventArgs
        Inherits ColEventArgs
        Public Property KeyChar As Char
        Public Property Cancel As Boolean
        Public Sub New(colIndex As Integer, column As C1DisplayColumn, keyChar As Char)
            MyBase.New(colIndex, column)
            Me.KeyChar = keyChar
        End Sub
    End Class

    Public Class ColMoveEventArgs
        Inherits ColEventArgs
        Public Property Position As Integer
        Public Property Cancel As Boolean
        Public Sub New(colIndex As Integer, column As C1DisplayColumn, position As Integer)
            MyBase.New(colIndex, column)
            Me.Position = position
        End Sub
    End Class

    Public Class ColResizeEventArgs
        Inherits ColEventArgs
        Public Property Cancel As Boolean
        Public Sub New(colIndex As Integer, column As C1DisplayColumn)
            MyBase.New(colIndex, column)
        End Sub
    End Class

    Public Class FetchCellStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property Condition As CellStyleFlag
        Public ReadOnly Property Split As Integer
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public ReadOnly Property Column As C1DisplayColumn
        Public ReadOnly Property CellStyle As Style
        Public Sub New(condition As CellStyleFlag, split As Integer, row As Integer, col As Integer, column As C1DisplayColumn, cellStyle As Style)
            Me.Condition = condition : Me.Split = split : Me.Row = row : Me.Col = col : Me.Column = column : Me.CellStyle = cellStyle
        End Sub
    End Class

    Public Class FetchRowStyleEventArgs
        Inherits EventArgs
        Public ReadOnly Property Split As Integer
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property CellStyle As Style
        Public Sub New(split As Integer, row As Integer, cellStyle As Style)
            Me.Split = split : Me.Row = row : Me.CellStyle = cellStyle
        End Sub
    End Class

    Public Class FormatTextEventArgs
        Inherits EventArgs
        Public ReadOnly Property Column As C1DataColumn
        Public ReadOnly Property ColIndex As Integer
        Public ReadOnly Property Row As Integer
        Public Property Value As String
        Public Sub New(column As C1DataColumn, colIndex As Integer, row As Integer, value As String)
            Me.Column = column : Me.ColIndex = colIndex : Me.Row = row : Me.Value = value
        End Sub
    End Class

    Public Class FilterEventArgs
        Inherits EventArgs
        Public ReadOnly Property Condition As String
        Public Sub New(condition As String)
            Me.Condition = condition
        End Sub
    End Class

    ''' <summary>Page settings for printing the grid.</summary>
    Public Class PrintInfo
        Friend Grid As C1TrueDBGrid
        Public Property PageSettings As Printing.PageSettings
        Public Property PrintHorizontalSplits As Boolean
        Public Property PrintEmptyGrid As Boolean
        Public Property RepeatColumnHeaders As Boolean
        Public Property PageHeader As String = ""
        Public Property PageFooter As String = ""
        Public Property PageHeaderStyle As New Style
        Public Property PageFooterStyle As New Style
        Public Property UseGridColors As Boolean
        Public Property PreviewFormClassName As String = ""
        Public Property ShowOptionsDialog As Boolean
        Public Property ShowProgressForm As Boolean

        ''' <summary>Opens the preview form (PreviewFormClassName when it names a PrintForm class) over the grid.</summary>
        Public Sub PrintPreview()
            ' PrintPreview and Print here never read ShowOptionsDialog or ShowProgressForm, so no
            ' options dialog or progress window appears even when they are True. The real grid
            ' shows them. PreviewInfo.Location and ZoomFactor are not applied to the window
            ' either.
            Dim f As PrintForm = Nothing
            If PreviewFormClassName <> "" Then
                For Each a In AppDomain.CurrentDomain.GetAssemblies()
                    Dim t = a.GetType(PreviewFormClassName, False)
                    If t IsNot Nothing Then f = DirectCast(Activator.CreateInstance(t), PrintForm) : Exit For
                Next
            End If
            If f Is Nothing Then f = New PrintForm
            f.Init(Grid)
            f.ShowDialog()
        End Sub

        Public Sub Print()
            Dim f As New PrintForm
            f.Init(Grid)
            f.Document.Print()
        End Sub
    End Class

    ''' <summary>Settings of the print preview window.</summary>
    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double = 100.0R
        Public Property Caption As String = ""
    End Class

    ''' <summary>
    ''' Print preview window of a grid: a tool strip named "fileStrip" (btnPrint, btnFileSave ...) over a
    ''' preview of the grid's rows, page header and footer.
    ''' </summary>
    Public Class PrintForm
        Inherits Form
        Private ReadOnly _preview As New PrintPreviewControl With {.Dock = DockStyle.Fill}
        Friend ReadOnly Document As New Printing.PrintDocument
        Private _row As Integer, _page As Integer

        Protected Property Grid As C1TrueDBGrid

        Public Sub New()
            Dim strip As New ToolStrip With {.Name = "fileStrip"}
            For Each n In {"btnFileOpen", "btnFileSave", "btnPrint", "btnPrintLayout", "btnReflow", "btnStop", "btnParameters"}
                strip.Items.Add(New ToolStripButton(n.Substring(3)) With {.Name = n})
            Next
            AddHandler strip.Items("btnPrint").Click, Sub() Document.Print()
            AddHandler strip.Items("btnFileSave").Click, AddressOf SaveText
            AddHandler Document.BeginPrint, Sub()
                                                _row = 0 : _page = 0
                                            End Sub
            AddHandler Document.PrintPage, AddressOf PrintPage
            _preview.Document = Document
            Controls.Add(_preview)
            Controls.Add(strip)
        End Sub

        Friend Sub Init(g As C1TrueDBGrid)
            Grid = g
            Text = g.PreviewInfo.Caption
            If Not g.PreviewInfo.Size.IsEmpty Then Size = g.PreviewInfo.Size
            If g.PrintInfo.PageSettings IsNot Nothing Then Document.DefaultPageSettings = g.PrintInfo.PageSettings
        End Sub

        Private Function Lines() As List(Of String)
            Dim cols = Grid.VisibleColumns()
            Dim l As New List(Of String) From {String.Join(vbTab, cols.Select(Function(c) c.DataColumn.Caption))}
            For r = 0 To Grid.DataRowCount - 1
                Dim row = r
                l.Add(String.Join(vbTab, cols.Select(Function(c) c.DataColumn.CellText(row))))
            Next
            Return l
        End Function

        Private Sub SaveText(sender As Object, e As EventArgs)
            Using d As New SaveFileDialog With {.Filter = "Text|*.txt"}
                If d.ShowDialog(Me) = DialogResult.OK Then IO.File.WriteAllLines(d.FileName, Lines())
            End Using
        End Sub

        Private Sub PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
            ' Each page is drawn as plain text: one tab-joined line of captions, then one line per
            ' data row of cell text, all in black in the grid font. The real grid prints the cells
            ' laid out with their styles, colors and borders. UseGridColors, PrintHorizontalSplits
            ' and PrintEmptyGrid are not read, so an empty grid still prints its caption line.
            Dim l = Lines(), y = e.MarginBounds.Top
            _page += 1
            Dim pi = Grid.PrintInfo
            If pi.PageHeader <> "" Then e.Graphics.DrawString(pi.PageHeader, pi.PageHeaderStyle.Font, Brushes.Black, e.MarginBounds.Left, y) : y += 30
            Dim h = CInt(Grid.Font.GetHeight(e.Graphics)) + 2
            If _row = 0 OrElse pi.RepeatColumnHeaders Then e.Graphics.DrawString(l(0), Grid.Font, Brushes.Black, e.MarginBounds.Left, y) : y += h
            If _row = 0 Then _row = 1
            While _row < l.Count AndAlso y + h < e.MarginBounds.Bottom
                e.Graphics.DrawString(l(_row), Grid.Font, Brushes.Black, e.MarginBounds.Left, y)
                y += h : _row += 1
            End While
            ' The footer is drawn in the grid font, not PageFooterStyle.Font.
            If pi.PageFooter <> "" Then e.Graphics.DrawString(pi.PageFooter.Replace("\p", _page.ToString()), Grid.Font, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Bottom)
            e.HasMorePages = _row < l.Count
        End Sub
    End Class

End Namespace

Namespace C1.Win.C1TrueDBGrid.BaseGrid

    ''' <summary>A displayed row of a split.</summary>
    Public Class ViewRow
        Private ReadOnly _grid As Frame, _index As Integer
        Friend Sub New(grid As Frame, index As Integer)
            _grid = grid : _index = index
        End Sub
        Public Property Height As Integer
            Get
                Return _grid.Rows(_index).Height
            End Get
            Set(value As Integer)
                _grid.Rows(_index).Height = Math.Max(value, 2)
            End Set
        End Property
        Public Sub AutoSize()
            _grid.AutoResizeRow(_index)
        End Sub
    End Class

End Namespace
