' Stand-in for ComponentOne's C1.Win.C1Input (input controls), written from the project's own calls.
' C1TextBox is a TextBox that holds a typed Value: it shows the value through its display format, edits it
' through its edit format, parses typed text back into the value on Enter/leave and raises ValueChanged.
' C1DropDownControl adds a drop-down form and up/down stepping (arrow keys, wheel); C1DateEdit drops down a
' calendar, C1NumericEdit steps its number, C1ComboBox drops down a list of items or of a bound data source.
' Look-and-feel settings (visual styles, masks, placeholders) are plain properties.
Imports System.ComponentModel
Imports System.Globalization

Namespace C1.Win.C1Input

    Public Enum VisualStyle
        Custom
        System
        Office2007Blue
        Office2007Black
        Office2010Blue
        Office2010Black
        VS2012
    End Enum

    Public Enum FormatTypeEnum
        DefaultFormat = 0
        ' The designer files pair the value 2 with a custom format string.
        CustomFormat = 2
    End Enum

    <Flags> Public Enum FormatInfoInheritFlags
        None = 0
        FormatType = 1
        CustomFormat = 2
        NullText = 4
        EmptyAsNull = 8
        TrimStart = 16
        TrimEnd = 32
        InputMask = 64
    End Enum

    <Flags> Public Enum ParseInfoInheritFlags
        None = 0
        FormatType = 1
        CustomFormat = 2
        NullText = 4
        EmptyAsNull = 8
        TrimStart = 16
        TrimEnd = 32
        CaseSensitive = 64
        ErrorMessage = 128
        AllowInvalid = 256
        EmptyNullIfCleared = 512
        SelectAllText = 1024
        All = 2047
    End Enum

    <Flags> Public Enum MaskInfoInheritFlags
        None = 0
        CaseSensitive = 1
        EmptyAsNull = 2
        LiteralsAreMutable = 4
        SaveLiterals = 8
    End Enum

    <Flags> Public Enum PostValidationInheritFlags
        None = 0
    End Enum

    Public Enum PreValidationTypeEnum
        None = 0
    End Enum

    ' What happens to the value when typed text fails to parse or validate.
    Public Enum ErrorActionEnum
        None = 0
        ResetValue = 1
        SetValueOnError = 2
        RevertValue = 3
        DisplayErrorIndicator = 4
    End Enum

    Public Enum ErrorReasonEnum
        None = 0
        ParseError = 1
        OutOfRange = 2
    End Enum

    Public Enum DropDownStyle
        [Default] = 0
        DropDownList = 1
    End Enum

    <Flags> Public Enum DropDownControlButtonFlags
        None = 0
        UpDown = 1
        DropDown = 2
        DownArrow = 4
    End Enum

    <Flags> Public Enum NumberStyleFlags
        None = 0
    End Enum

    <Flags> Public Enum DateTimeStyleFlags
        None = 0
    End Enum

    Public Enum InitialSelectionEnum
        [Default] = 0
        Empty = 1
        All = 2
    End Enum

    ''' <summary>How a value is turned into text (display or edit).</summary>
    Public Class FormatInfo
        Private _formatType As FormatTypeEnum?
        Public Property CustomFormat As String = ""
        Public Property NullText As String = ""
        Public Property EmptyAsNull As Boolean = True
        Public Property TrimStart As Boolean = True
        Public Property Inherit As FormatInfoInheritFlags
        Public Property FormatType As FormatTypeEnum
            Get
                Return _formatType.GetValueOrDefault()
            End Get
            Set(value As FormatTypeEnum)
                _formatType = value
            End Set
        End Property
        Friend ReadOnly Property FormatTypeSet As Boolean
            Get
                Return _formatType.HasValue
            End Get
        End Property
    End Class

    Public Class ParseInfo
        Public Property Inherit As ParseInfoInheritFlags
        Public Property NumberStyle As NumberStyleFlags
        Public Property DateTimeStyle As DateTimeStyleFlags
    End Class

    Public Class ErrorInfo
        Public Property ErrorAction As ErrorActionEnum
        Public Property CanLoseFocus As Boolean
        Public Property BeepOnError As Boolean
        Public Property ShowErrorMessage As Boolean = True
        Public Property ErrorMessage As String = ""
        Public Property ErrorMessageCaption As String = ""
    End Class

    Public Class CustomPlaceholder
        Public Sub New(placeholder As Char, optional_ As Boolean, allowedChars As String, caseSensitive As Boolean, exclude As Boolean)
            ' Only the placeholder character is kept. The optional flag, the allowed characters,
            ' case sensitivity and exclusion are ignored here, so the stub's masked typing puts
            ' any key into a custom placeholder position. ComponentOne instead checks each typed
            ' character against these settings.
            Me.Placeholder = placeholder
        End Sub
        Friend ReadOnly Placeholder As Char
    End Class

    Public Class MaskInfo
        Public Property Inherit As MaskInfoInheritFlags
        Public ReadOnly Property CustomPlaceholders As New List(Of CustomPlaceholder)
    End Class

    ''' <summary>A range of accepted values (Nothing on either end means open).</summary>
    Public Class ValueInterval
        Public Sub New(minValue As Object, maxValue As Object, includeMin As Boolean, includeMax As Boolean)
            Me.MinValue = minValue
            Me.MaxValue = maxValue
            Me.IncludeMin = includeMin
            Me.IncludeMax = includeMax
        End Sub
        Public Property MinValue As Object
        Public Property MaxValue As Object
        Public Property IncludeMin As Boolean
        Public Property IncludeMax As Boolean

        Public Function Contains(value As Object) As Boolean
            If MinValue IsNot Nothing AndAlso Not IsDBNull(MinValue) Then
                Dim c = Comparer.Default.Compare(value, Convert.ChangeType(MinValue, value.GetType()))
                If c < 0 OrElse (c = 0 AndAlso Not IncludeMin) Then Return False
            End If
            If MaxValue IsNot Nothing AndAlso Not IsDBNull(MaxValue) Then
                Dim c = Comparer.Default.Compare(value, Convert.ChangeType(MaxValue, value.GetType()))
                If c > 0 OrElse (c = 0 AndAlso Not IncludeMax) Then Return False
            End If
            Return True
        End Function
    End Class

    Public Class PostValidation
        Public Property Inherit As PostValidationInheritFlags
        Public ReadOnly Property Intervals As New List(Of ValueInterval)

        ''' <summary>True when the value lies in one of the intervals (or there are none).</summary>
        Public Function ValidateValuesAndIntervals(value As Object, errorInfo As ErrorInfo) As Boolean
            If value Is Nothing OrElse IsDBNull(value) OrElse Intervals.Count = 0 Then Return True
            Try
                Return Intervals.Any(Function(i) i.Contains(value))
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Public Class PreValidation
        Public Property Validation As PreValidationTypeEnum
    End Class

    Public Class ValidationException
        Inherits ApplicationException
        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

    Public Class UpDownButtonClickEventArgs
        Inherits EventArgs
        Public Sub New(delta As Integer)
            Me.Delta = delta
        End Sub
        Public ReadOnly Property Delta As Integer
    End Class

    Public Delegate Sub UpDownButtonClickEventHandler(sender As Object, e As UpDownButtonClickEventArgs)

    Public Class ValidationErrorEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ValidationErrorEventHandler(sender As Object, e As ValidationErrorEventArgs)

    ''' <summary>Font holder the combo box keeps in step with its Font; until one is set it is the control's font.</summary>
    Public Class InputStyle
        Private ReadOnly _owner As Control
        Private _font As Font
        Public Sub New(owner As Control)
            _owner = owner
        End Sub
        Public Property Font As Font
            Get
                Return If(_font, _owner.Font)
            End Get
            Set(value As Font)
                _font = value
            End Set
        End Property
    End Class

    ''' <summary>A text box that holds a typed Value, shown with its display format and edited with its edit format.</summary>
    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize

        ' ISONumericEdit looks this field up by reflection; left empty, its number-parser hooks are skipped.
        Private ag As Object
        Private _value As Object = DBNull.Value
        Private _dataType As Type = GetType(String)
        Private _lastParseFailed As Boolean

        Public Event ValueChanged As EventHandler
        Public Event ValidationError As ValidationErrorEventHandler

        ''' <summary>
        ''' The visual style settings are only stored and change nothing in how the box is drawn,
        ''' unlike ComponentOne, which applies the chosen theme to the control.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle
        Public Property TextDetached As Boolean
        Public Property EmptyAsNull As Boolean
        Public Property NullText As String = ""
        Public Property FormatType As FormatTypeEnum
        Public Property CustomFormat As String = ""
        Public Property EditMask As String = ""
        Public Property TrimEnd As Boolean = True
        Public Property BorderColor As Color
        Public Property DateTimeInput As Boolean = True
        Public Property InitialSelection As InitialSelectionEnum
        Public ReadOnly Property DisplayFormat As New FormatInfo
        Public ReadOnly Property EditFormat As New FormatInfo
        Public ReadOnly Property ParseInfo As New ParseInfo
        Public ReadOnly Property ErrorInfo As New ErrorInfo
        Public ReadOnly Property MaskInfo As New MaskInfo
        Public ReadOnly Property PostValidation As New PostValidation
        Public ReadOnly Property PreValidation As New PreValidation
        Public ReadOnly Property Style As New InputStyle(Me)

        Public Sub New()
            ShowValueText()
        End Sub

        Public Overridable Property DataType As Type
            Get
                Return _dataType
            End Get
            Set(value As Type)
                _dataType = If(value, GetType(String))
            End Set
        End Property

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                value = CoerceValue(value)
                Dim changed = Not Object.Equals(value, _value)
                _value = value
                ShowValueText()
                If changed Then OnValueChanged(EventArgs.Empty)
            End Set
        End Property

        Public Property ValueIsDbNull As Boolean
            Get
                Return IsDBNull(_value)
            End Get
            Set(value As Boolean)
                If value Then Me.Value = DBNull.Value
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                If Not TextDetached Then UpdateValueWithCurrentText()
            End Set
        End Property

        Protected Overridable Sub OnValueChanged(e As EventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>Converts a value to DataType; Nothing and blank text become DBNull.</summary>
        Protected Function CoerceValue(value As Object) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If DataType Is GetType(Object) OrElse DataType.IsInstanceOfType(value) Then Return value
            ' A time of day given to a date box (C1DateEdit.Value = someDate.TimeOfDay) becomes that time as a date.
            If TypeOf value Is TimeSpan AndAlso DataType Is GetType(Date) Then Return Date.MinValue.Add(CType(value, TimeSpan))
            If TypeOf value Is String Then
                Dim parsed As Object = Nothing
                If ParseText(CStr(value), parsed) Then Return parsed
                Return value
            End If
            Try
                Return Convert.ChangeType(value, DataType, CultureInfo.CurrentCulture)
            Catch ex As Exception
                Return value
            End Try
        End Function

        Private Function FormatOf(fi As FormatInfo, ByRef fmt As String) As Boolean
            fmt = If(String.IsNullOrEmpty(fi.CustomFormat), CustomFormat, fi.CustomFormat)
            Dim ft = If(fi.FormatTypeSet, fi.FormatType, FormatType)
            Return ft = FormatTypeEnum.CustomFormat AndAlso Not String.IsNullOrEmpty(fmt)
        End Function

        ''' <summary>The value as text, with the edit format while editing and the display format otherwise.</summary>
        Protected Overridable Function FormatValue(value As Object, editing As Boolean) As String
            Dim fi = If(editing, EditFormat, DisplayFormat)
            If value Is Nothing OrElse IsDBNull(value) Then
                If editing Then Return ""
                Return If(String.IsNullOrEmpty(fi.NullText), NullText, fi.NullText)
            End If
            Dim fmt As String = Nothing
            ' A time of day (a SQL time column) is shown with the date-time formats.
            If TypeOf value Is TimeSpan Then value = Date.MinValue.Add(CType(value, TimeSpan))
            If FormatOf(fi, fmt) AndAlso TypeOf value Is IFormattable Then Return CType(value, IFormattable).ToString(fmt, CultureInfo.CurrentCulture)
            If TypeOf value Is Date Then Return CDate(value).ToString("d", CultureInfo.CurrentCulture)
            Return Convert.ToString(value, CultureInfo.CurrentCulture)
        End Function

        ''' <summary>Parses text into a value of DataType; False when it doesn't parse.</summary>
        Protected Overridable Function ParseText(text As String, ByRef result As Object) As Boolean
            Dim t = If(text, "").Trim()
            If t.Length = 0 OrElse t = NullText OrElse t = DisplayFormat.NullText OrElse t = EditFormat.NullText Then
                result = If(DataType Is GetType(String) AndAlso Not EmptyAsNull, CObj(""), DBNull.Value)
                Return True
            End If
            If DataType Is GetType(String) OrElse DataType Is GetType(Object) Then result = text : Return True
            If DataType Is GetType(Date) Then
                Dim d As Date
                Dim fmts = {EditFormat.CustomFormat, DisplayFormat.CustomFormat, CustomFormat}.Where(Function(f) Not String.IsNullOrEmpty(f)).ToArray()
                If (fmts.Length > 0 AndAlso Date.TryParseExact(t, fmts, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d)) OrElse Date.TryParse(t, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, d) Then
                    result = d : Return True
                End If
                Return False
            End If
            Dim n As Double
            ' ParseInfo.NumberStyle is never read, so numbers are always parsed with
            ' NumberStyles.Any in the current culture. ComponentOne parses with the number styles
            ' set in ParseInfo.
            If Double.TryParse(t, NumberStyles.Any, CultureInfo.CurrentCulture, n) Then
                Try
                    result = Convert.ChangeType(n, DataType, CultureInfo.CurrentCulture) : Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Try
                result = Convert.ChangeType(t, DataType, CultureInfo.CurrentCulture) : Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>Parses the current text into value; None when it parses.</summary>
        Public Function ParseContent(ByRef value As Object, errorInfo As ErrorInfo) As ErrorReasonEnum
            If ParseText(Text, value) Then Return ErrorReasonEnum.None
            value = Nothing
            Return ErrorReasonEnum.ParseError
        End Function

        ''' <summary>Makes the typed text the value; on failure applies ErrorInfo. True when the text was taken.</summary>
        Public Function UpdateValueWithCurrentText() As Boolean
            Dim v As Object = Nothing
            Dim reason = ParseContent(v, ErrorInfo)
            If reason = ErrorReasonEnum.None AndAlso Not PostValidation.ValidateValuesAndIntervals(v, ErrorInfo) Then reason = ErrorReasonEnum.OutOfRange
            _lastParseFailed = reason <> ErrorReasonEnum.None
            If Not _lastParseFailed Then
                Value = v
                Return True
            End If
            RaiseEvent ValidationError(Me, New ValidationErrorEventArgs())
            ' ErrorInfo.BeepOnError is never read, so a failed parse never beeps in this stub,
            ' unlike ComponentOne, which beeps when that flag is set.
            If ErrorInfo.ShowErrorMessage Then
                MessageBox.Show(If(ErrorInfo.ErrorMessage = "", "The value is not valid.", ErrorInfo.ErrorMessage), ErrorInfo.ErrorMessageCaption)
            End If
            Select Case ErrorInfo.ErrorAction
                Case ErrorActionEnum.ResetValue, ErrorActionEnum.RevertValue : ShowValueText()
                Case ErrorActionEnum.SetValueOnError : Value = DBNull.Value : _lastParseFailed = False
            End Select
            Return False
        End Function

        ''' <summary>Shows the value in the box (unless the text is detached from it).</summary>
        Protected Sub ShowValueText()
            If TextDetached Then Return
            Dim s = FormatValue(_value, Focused)
            If MyBase.Text <> s Then MyBase.Text = s
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ShowValueText()
        End Sub

        Protected Overridable Sub ProcessKeyPress(e As KeyPressEventArgs)
            If e.KeyChar = ChrW(13) AndAlso Not Multiline AndAlso Not TextDetached Then
                If UpdateValueWithCurrentText() Then ShowValueText()
                e.Handled = True
            ElseIf EditMask <> "" AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not [ReadOnly] Then
                TypeMasked(e)
            End If
        End Sub

        ''' <summary>Typing in a masked box overwrites the character under the caret and adds the mask's literals
        ''' (such as "/" or ":") itself.</summary>
        Private Sub TypeMasked(e As KeyPressEventArgs)
            Dim t = MyBase.Text
            Dim pos = SelectionStart
            Dim literalKey = Not IsMaskPlaceholder(e.KeyChar) AndAlso EditMask.IndexOf(e.KeyChar) >= 0
            e.Handled = True
            Do While pos < EditMask.Length AndAlso Not IsMaskPlaceholder(EditMask(pos))
                If pos >= t.Length Then t &= EditMask(pos)
                pos += 1
                If literalKey AndAlso e.KeyChar = EditMask(pos - 1) Then Exit Do
            Loop
            If pos < EditMask.Length AndAlso Not literalKey Then
                t = If(pos < t.Length, t.Remove(pos, 1).Insert(pos, e.KeyChar), t & e.KeyChar)
                pos += 1
            End If
            MyBase.Text = t
            SelectionStart = pos
        End Sub

        Private Function IsMaskPlaceholder(c As Char) As Boolean
            ' Any non-control character is written into a placeholder position in this stub, so a
            ' digit placeholder such as "0" also takes letters. ComponentOne's edit masks accept
            ' only the characters each placeholder allows.
            Return "09#L?Aa&C".IndexOf(c) >= 0 OrElse MaskInfo.CustomPlaceholders.Any(Function(p) p.Placeholder = c)
        End Function

        Protected Overridable Sub ProcessKeyDown(e As KeyEventArgs)
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled Then ProcessKeyPress(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Not e.Handled Then ProcessKeyDown(e)
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If Not TextDetached AndAlso Not [ReadOnly] Then MyBase.Text = FormatValue(_value, True)
            If InitialSelection = InitialSelectionEnum.All Then SelectAll()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Not TextDetached AndAlso Not [ReadOnly] Then UpdateValueWithCurrentText()
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            MyBase.OnValidating(e)
            If _lastParseFailed AndAlso Not ErrorInfo.CanLoseFocus Then e.Cancel = True
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            If Not _lastParseFailed Then ShowValueText()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            ShowValueText()
        End Sub
    End Class

    ''' <summary>A C1TextBox with a drop-down form and up/down stepping.</summary>
    Public Class C1DropDownControl
        Inherits C1TextBox

        Private ReadOnly _button As New Button With {.Text = "▾", .Dock = DockStyle.Right, .Width = 16, .TabStop = False, .FlatStyle = FlatStyle.Flat, .Cursor = Cursors.Default}
        Private _visibleButtons As DropDownControlButtonFlags = DropDownControlButtonFlags.DropDown
        Private _showDropDownButton As Boolean = True

        Public Event UpDownButtonClick As UpDownButtonClickEventHandler

        Public ReadOnly Property DropDownForm As New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False, .StartPosition = FormStartPosition.Manual, .KeyPreview = True, .TopMost = True}
        Public ReadOnly Property DroppedDown As Boolean
        Public Property DropDownStyle As DropDownStyle
        Public Property MouseClickPassThrough As Boolean
        Public Property ImagePadding As Padding
        Public Property GapHeight As Integer
        Public Property AllowSpinLoop As Boolean
        Public Property InterceptArrowKeys As Boolean = True

        Public Sub New()
            _button.FlatAppearance.BorderSize = 0
            AddHandler _button.Click, Sub() If DroppedDown Then CloseDropDown() Else OpenDropDown()
            AddHandler DropDownForm.Deactivate, Sub() CloseDropDown()
            AddHandler DropDownForm.KeyDown, Sub(s, e) If e.KeyCode = Keys.Escape Then CloseDropDown(False)
            Controls.Add(_button)
            UpdateButton()
        End Sub

        Public Property VisibleButtons As DropDownControlButtonFlags
            Get
                Return _visibleButtons
            End Get
            Set(value As DropDownControlButtonFlags)
                _visibleButtons = value
                UpdateButton()
            End Set
        End Property

        Public Property ShowDropDownButton As Boolean
            Get
                Return _showDropDownButton
            End Get
            Set(value As Boolean)
                _showDropDownButton = value
                UpdateButton()
            End Set
        End Property

        Private Sub UpdateButton()
            _button.Visible = _showDropDownButton AndAlso (_visibleButtons And (DropDownControlButtonFlags.DropDown Or DropDownControlButtonFlags.DownArrow)) <> 0
        End Sub

        Public Overridable Sub OpenDropDown()
            If DroppedDown OrElse [ReadOnly] OrElse Not Enabled Then Return
            DropDownForm.Location = PointToScreen(New Point(0, Height))
            DropDownForm.Show()
            _DroppedDown = True
        End Sub

        Public Sub CloseDropDown()
            CloseDropDown(False)
        End Sub

        Public Overridable Sub CloseDropDown(doneChanges As Boolean)
            If Not DroppedDown Then Return
            _DroppedDown = False
            DropDownForm.Hide()
        End Sub

        Protected Overridable Sub OnUpDownButtonClick(e As UpDownButtonClickEventArgs)
            RaiseEvent UpDownButtonClick(Me, e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then DropDownForm.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Protected Overrides Sub ProcessKeyDown(e As KeyEventArgs)
            MyBase.ProcessKeyDown(e)
            If e.Handled OrElse [ReadOnly] Then Return
            If DropDownStyle = DropDownStyle.DropDownList AndAlso e.KeyCode = Keys.Delete Then
                e.Handled = True
            ElseIf e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If DroppedDown Then CloseDropDown() Else OpenDropDown()
                e.Handled = True
            ElseIf InterceptArrowKeys AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then
                OnUpDownButtonClick(New UpDownButtonClickEventArgs(If(e.KeyCode = Keys.Up, 1, -1)))
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub ProcessKeyPress(e As KeyPressEventArgs)
            If DropDownStyle = DropDownStyle.DropDownList AndAlso e.KeyChar <> ChrW(13) Then e.Handled = True : Return
            MyBase.ProcessKeyPress(e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            If Focused AndAlso Not [ReadOnly] AndAlso e.Delta <> 0 Then OnUpDownButtonClick(New UpDownButtonClickEventArgs(Math.Sign(e.Delta)))
        End Sub
    End Class

    ''' <summary>The month calendar a C1DateEdit drops down.</summary>
    Public Class DropDownCalendar
        Inherits MonthCalendar
        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle
        Public Property CurrentCulture As CultureInfo
        ''' <summary>
        ''' Both button flags are only stored; the stub adds no clear or today button to the
        ''' calendar, unlike ComponentOne, which shows these buttons when the flags are set.
        ''' </summary>
        Public Property ShowClearButton As Boolean
        Public Property ShowTodayButton As Boolean
        Public Property TitleFont As Font
        Public Property DayNamesFont As Font
        Public Sub New()
            MaxSelectionCount = 1
            TitleFont = Font
            DayNamesFont = Font
        End Sub
    End Class

    ''' <summary>A date box: its value is a Date, stepped by the arrow keys and picked from a drop-down calendar.</summary>
    Public Class C1DateEdit
        Inherits C1DropDownControl

        Public ReadOnly Property Calendar As New DropDownCalendar

        Public Sub New()
            DataType = GetType(Date)
            DropDownForm.Controls.Add(Calendar)
            AddHandler Calendar.DateSelected, Sub(s, e)
                                                  Dim old = Value
                                                  Value = If(TypeOf old Is Date, e.Start.Date.Add(CDate(old).TimeOfDay), e.Start.Date)
                                                  CloseDropDown(True)
                                              End Sub
        End Sub

        Public Overrides Sub OpenDropDown()
            If TypeOf Value Is Date Then Calendar.SetDate(CDate(Value))
            DropDownForm.ClientSize = Calendar.Size
            MyBase.OpenDropDown()
        End Sub

        Protected Overrides Sub OnUpDownButtonClick(e As UpDownButtonClickEventArgs)
            MyBase.OnUpDownButtonClick(e)
            UpdateValueWithCurrentText()
            Value = If(TypeOf Value Is Date, CDate(Value).AddDays(e.Delta), Date.Today)
        End Sub
    End Class

    ''' <summary>A number box: its value is a Double, stepped by Increment.</summary>
    Public Class C1NumericEdit
        Inherits C1DropDownControl

        Public Property FormatNumber As String = ""

        Public Sub New()
            DataType = GetType(Double)
            VisibleButtons = DropDownControlButtonFlags.UpDown
        End Sub

        Protected Overrides Sub OnUpDownButtonClick(e As UpDownButtonClickEventArgs)
            MyBase.OnUpDownButtonClick(e)
            Dim current = If(IsDBNull(Value), 0.0, CDbl(Value))
            ' Each arrow key or wheel notch moves the value by exactly one, since this stub has no
            ' Increment setting. ComponentOne's C1NumericEdit steps by its Increment property.
            Dim stepped = current + e.Delta
            If PostValidation.ValidateValuesAndIntervals(CoerceValue(stepped), ErrorInfo) Then Value = stepped
        End Sub

        ' A number box takes digits, a sign and separators only; other keystrokes are refused.
        Protected Overrides Sub ProcessKeyPress(e As KeyPressEventArgs)
            If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso "+-.,".IndexOf(e.KeyChar) < 0 Then e.Handled = True : Return
            MyBase.ProcessKeyPress(e)
        End Sub
    End Class

    ''' <summary>A C1TextBox with a drop-down list of Items or of the rows of ItemsDataSource.</summary>
    Public Class C1ComboBox
        Inherits C1DropDownControl

        ' ISOComboBox.Clear resets these two fields by reflection.
        Private _selectedIndex As Integer = -1
        Private _selectedValue As Object
        Private ReadOnly _list As New ListBox With {.Dock = DockStyle.Fill, .IntegralHeight = False}

        Public Event SelectedIndexChanged As EventHandler
        Public Event SelectedItemChanged As EventHandler

        Public ReadOnly Property Items As New List(Of Object)
        Public Property ItemsDataSource As Object
        Public Property ItemsDisplayMember As String = ""
        Public Property ItemsValueMember As String = ""

        Public Sub New()
            DataType = GetType(Object)
            DropDownForm.Controls.Add(_list)
            AddHandler _list.Click, Sub() PickFromList()
            AddHandler _list.KeyDown, Sub(s, e) If e.KeyCode = Keys.Enter Then PickFromList()
        End Sub

        Private Function SourceList() As IList
            If ItemsDataSource Is Nothing Then Return Items
            If TypeOf ItemsDataSource Is DataTable Then Return CType(ItemsDataSource, DataTable).DefaultView
            If TypeOf ItemsDataSource Is IListSource Then Return CType(ItemsDataSource, IListSource).GetList()
            If TypeOf ItemsDataSource Is IList Then Return CType(ItemsDataSource, IList)
            Return CType(ItemsDataSource, IEnumerable).Cast(Of Object)().ToList()
        End Function

        Private Shared Function Member(item As Object, name As String) As Object
            If item Is Nothing OrElse String.IsNullOrEmpty(name) Then Return item
            Dim pd = TypeDescriptor.GetProperties(item).Find(name, True)
            Return If(pd Is Nothing, item, pd.GetValue(item))
        End Function

        Private Function ItemText(index As Integer) As String
            Return Convert.ToString(Member(SourceList()(index), ItemsDisplayMember))
        End Function

        Private Function ItemValue(index As Integer) As Object
            Return Member(SourceList()(index), If(String.IsNullOrEmpty(ItemsValueMember), ItemsDisplayMember, ItemsValueMember))
        End Function

        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(value As Integer)
                If value < -1 OrElse value >= SourceList().Count Then Throw New ArgumentOutOfRangeException(NameOf(value))
                Dim changed = value <> _selectedIndex
                _selectedIndex = value
                If value >= 0 Then
                    _selectedValue = ItemValue(value)
                    If TextDetached Then
                        Me.Value = _selectedValue
                        MyBase.Text = ItemText(value)
                    Else
                        Me.Value = ItemText(value)
                    End If
                Else
                    _selectedValue = Nothing
                End If
                If changed Then
                    OnSelectedIndexChanged()
                    OnSelectedItemChanged()
                End If
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return If(_selectedIndex >= 0 AndAlso _selectedIndex < SourceList().Count, SourceList()(_selectedIndex), Nothing)
            End Get
            Set(value As Object)
                SelectedIndex = If(value Is Nothing, -1, SourceList().IndexOf(value))
            End Set
        End Property

        Protected Overridable Sub OnSelectedIndexChanged()
            RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnSelectedItemChanged()
            RaiseEvent SelectedItemChanged(Me, EventArgs.Empty)
        End Sub

        Public Overrides Sub OpenDropDown()
            _list.Font = Font
            _list.Items.Clear()
            For i = 0 To SourceList().Count - 1
                _list.Items.Add(ItemText(i))
            Next
            If _selectedIndex < _list.Items.Count Then _list.SelectedIndex = _selectedIndex
            DropDownForm.ClientSize = New Size(Width, Math.Max(1, Math.Min(_list.Items.Count, 8)) * _list.ItemHeight + 4)
            MyBase.OpenDropDown()
            _list.Focus()
        End Sub

        Private Sub PickFromList()
            Dim i = _list.SelectedIndex
            CloseDropDown(True)
            If i >= 0 Then SelectedIndex = i
            Focus()
        End Sub

        Protected Overrides Sub OnUpDownButtonClick(e As UpDownButtonClickEventArgs)
            MyBase.OnUpDownButtonClick(e)
            Dim i = _selectedIndex - e.Delta
            If i >= 0 AndAlso i < SourceList().Count Then SelectedIndex = i
        End Sub
    End Class

    ''' <summary>A label that shows a Value with its format.</summary>
    Public Class C1Label
        Inherits Label
        Implements ISupportInitialize

        Private _value As Object = DBNull.Value

        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle
        Public Property FormatType As FormatTypeEnum
        Public Property CustomFormat As String = ""
        Public Property NullText As String = ""
        Public Property TextDetached As Boolean
        Public Property UserCultureOverride As Boolean

        Public Property ValueIsDbNull As Boolean
            Get
                Return IsDBNull(_value)
            End Get
            Set(value As Boolean)
                If value Then Me.Value = DBNull.Value
            End Set
        End Property

        Public Property Value As Object
            Get
                Return _value
            End Get
            Set(value As Object)
                _value = If(value, DBNull.Value)
                MyBase.Text = FormattedText()
                Invalidate()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return FormattedText()
            End Get
            Set(value As String)
                Me.Value = value
            End Set
        End Property

        Private Function FormattedText() As String
            If IsDBNull(_value) Then Return NullText
            If FormatType = FormatTypeEnum.CustomFormat AndAlso CustomFormat <> "" AndAlso TypeOf _value Is IFormattable Then Return CType(_value, IFormattable).ToString(CustomFormat, CultureInfo.CurrentCulture)
            Return Convert.ToString(_value, CultureInfo.CurrentCulture)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' An AutoSize label keeps its text on one line, as Windows draws it (Mono sizes it by another measure).
            Dim flags = If(AutoSize, TextFormatFlags.SingleLine, TextFormatFlags.WordBreak) Or TextFormatFlags.NoPrefix Or AlignmentFlags(TextAlign)
            TextRenderer.DrawText(e.Graphics, FormattedText(), Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), flags)
        End Sub

        ''' <summary>The text flags that place text as the alignment says (top left adds none).</summary>
        Friend Shared Function AlignmentFlags(ByVal align As ContentAlignment) As TextFormatFlags
            Dim flags As TextFormatFlags = TextFormatFlags.Default
            Select Case align
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : flags = flags Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Right
            End Select
            Select Case align
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight : flags = flags Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight : flags = flags Or TextFormatFlags.Bottom
            End Select
            Return flags
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1Button
        Inherits Button
        Implements ISupportInitialize

        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle

        ''' <summary>
        ''' Mono leaves out a label taller than the face less its 4-pixel margins (the designers' 16 to
        ''' 20 pixel buttons showed none); it is drawn over the whole face, as Windows shows it.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If ClientSize.Height - 8 < Font.Height AndAlso Image Is Nothing Then
                TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, If(Enabled, ForeColor, SystemColors.GrayText), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            End If
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A check box whose Value is True, False or DBNull (indeterminate).</summary>
    Public Class C1CheckBox
        Inherits CheckBox
        Implements ISupportInitialize

        Public Property VisualStyle As VisualStyle
        Public Property VisualStyleBaseStyle As VisualStyle
        Public Property BorderStyle As BorderStyle
        Public Property BorderColor As Color

        Public Property Value As Object
            Get
                Return If(CheckState = CheckState.Indeterminate, DBNull.Value, CObj(Checked))
            End Get
            Set(value As Object)
                If value Is Nothing OrElse IsDBNull(value) Then
                    CheckState = If(ThreeState, CheckState.Indeterminate, CheckState.Unchecked)
                Else
                    Checked = CBool(value)
                End If
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
