' A numeric edit box built on C1NumericEdit. It always holds a Double, lets through only digits,
' the culture's separators and the minus sign, and can enforce an optional minimum and maximum.
' The bound setters (MaxValue/MinValue as strings, MaxValueObj/MinValueObj as objects) write the
' shared fields _MaxValue/_MinValue. Each setter then calls UpdateNumericFormat, which builds the
' display and edit pattern, and then UpdateRangeChecking, which builds the validation interval.
' DecimalPlaces also rebuilds the pattern. Both rebuilds do nothing in design mode. The text and
' key overrides use reflection on the base control's private fields to keep its internal parse
' state in step with the typed text.
Imports C1.Win.C1Input
Imports Garvefen.NNM
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
Imports System.ComponentModel

Namespace NNM

    ''' <summary>
    ''' At run time an empty box holds DBNull rather than 0, because OnCreateControl sets
    ''' EmptyAsNull. The numeric type is fixed at Double.
    ''' </summary>
    Public Class ISONumericTextBox
        Inherits C1NumericEdit

        ''' <summary>
        ''' The entity field a control strategy binds this box to.
        ''' </summary>
        Public Property FieldBoundTo As String

        ''' <summary>
        ''' Empties the box (its value becomes DBNull).
        ''' </summary>
        Public Sub ClearValue()
            Value = DBNull.Value
        End Sub

        ''' <summary>
        ''' Shows or hides the up/down buttons.
        ''' </summary>
        <System.ComponentModel.DefaultValue(False)>
        Public Property ShowSpinnerButtons() As Boolean
            Get
                ' True only when the UpDown bits are set. The setter adds or removes just those
                ' bits, so other visible button flags stay as they were.
                Return (VisibleButtons And DropDownControlButtonFlags.UpDown) = DropDownControlButtonFlags.UpDown
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    VisibleButtons = VisibleButtons Or DropDownControlButtonFlags.UpDown
                Else
                    VisibleButtons = VisibleButtons And Not DropDownControlButtonFlags.UpDown
                End If
            End Set
        End Property

        ''' <summary>
        ''' Digit count used for the integer part of the pattern when a bound is missing. With no
        ''' maximum, the positive section becomes "#########0", ten positions.
        ''' </summary>
        Private Const MAX_NUMBER_LENGTH As Integer = 10

        ''' <summary>
        ''' Nothing means no bound. The string setters store a Double. The object setters store any
        ''' numeric value exactly as given. The string getters convert back with CDbl.
        ''' </summary>
        Private _MaxValue As Object, _MinValue As Object
        Public Event AfterDownButtonPress As EventHandler
        Public Event AfterUpButtonPress As EventHandler

        Private _DecimalPlaces As Integer
        ''' <summary>
        ''' Forces the first assignment to rebuild the pattern even when it equals the default of 0,
        ''' which the inequality test alone would skip.
        ''' </summary>
        Private _DecimalPlacesInitialized As Boolean = False

        <System.ComponentModel.DefaultValue(0), Description("The number of decimal places to display.")>
        Property DecimalPlaces() As Integer
            Get
                Return _DecimalPlaces
            End Get
            Set(ByVal Value As Integer)
                If _DecimalPlaces <> Value OrElse Not _DecimalPlacesInitialized Then
                    _DecimalPlacesInitialized = True
                    _DecimalPlaces = Value
                    UpdateNumericFormat()
                End If
            End Set
        End Property

        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Overloads ReadOnly Property EditFormat() As FormatInfo
            Get
                Return MyBase.EditFormat
            End Get
        End Property

        <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Public Overloads ReadOnly Property DisplayFormat() As FormatInfo
            Get
                Return MyBase.DisplayFormat
            End Get
        End Property

        ''' <summary>
        ''' Reports Double at all times. Assignments are ignored, and OnCreateControl sets the base
        ''' type directly.
        ''' </summary>
        <System.ComponentModel.DefaultValue(GetType(Double)), Browsable(False), EditorBrowsable(EditorBrowsableState.Never)>
        Overrides Property DataType() As System.Type
            Get
                Return GetType(Double)
            End Get
            Set(ByVal Value As System.Type)
                'ISONumericEdit's DataType is always Double
            End Set
        End Property

        <Description("The maximum value the control could hold.")>
        Overloads Property MaxValue() As String
            Get
                If _MaxValue Is Nothing Then
                    Return Nothing
                Else
                    Return CDbl(_MaxValue).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' Assigning the current bound again returns early, so the pattern and range are
                ' not rebuilt. ValuesEqual compares numerically, so "5" matches a stored 5.0.
                If ValuesEqual(Value, _MaxValue) Then Exit Property

                ' Nothing, blank or whitespace text, or text equal to NullText removes the bound.
                If Value Is Nothing OrElse (TypeOf Value Is String AndAlso _
                    (Value.Trim.Length = 0 Or Value = NullText)) OrElse IsDBNull(Value) Then
                    _MaxValue = Nothing
                ElseIf IsNumeric(Value) Then
                    ' CDbl reads the string with the current culture, the same culture IsNumeric
                    ' used to accept it.
                    _MaxValue = CDbl(Value)
                Else
                    'fire an exception here
                    If Not DesignMode Then
                        Throw New ArgumentException("MaxValue must be a valid number or a string with a valid number format.")
                    End If
                End If

                ' The pattern is rebuilt before the range, and both read the new bound.
                UpdateNumericFormat()
                UpdateRangeChecking()
            End Set
        End Property

        <Description("The minimum value the control could hold.")>
        Overloads Property MinValue() As String
            Get
                If _MinValue Is Nothing Then
                    Return Nothing
                Else
                    Return CDbl(_MinValue).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If ValuesEqual(Value, _MinValue) Then Exit Property

                If Value Is Nothing OrElse (TypeOf Value Is String AndAlso _
                    (Value.Trim.Length = 0 Or Value = NullText)) OrElse IsDBNull(Value) Then
                    _MinValue = Nothing
                ElseIf IsNumeric(Value) Then
                    _MinValue = CDbl(Value)
                Else
                    'fire an exception here
                    If Not DesignMode Then
                        Throw New ArgumentException("MinValue must be a valid number or a string with a valid number format.")
                    End If
                End If

                UpdateNumericFormat()
                UpdateRangeChecking()
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Overloads Property MaxValueObj() As Object
            Get
                Return _MaxValue
            End Get
            Set(ByVal Value As Object)
                If ValuesEqual(Value, _MaxValue) Then Exit Property

                ' A number is stored as is, without conversion to Double. Nothing or DBNull clears
                ' the bound, and anything else throws even in design mode, unlike the string
                ' setter.
                If IsNumeric(Value) Then 'Nullstates are treated as numbers in IsNumeric().
                    'Check for numeric values BEFOR we check for nullstate to prevent overloading
                    'the property setter for this property by assigning the minValueState's state.
                    _MaxValue = Value
                ElseIf IsNothing(Value) Or IsDBNull(Value) Then
                    _MaxValue = Nothing
                Else
                    Throw New ArgumentException("maxValue must be a valid number or a string with a valid number format.")
                End If

                UpdateNumericFormat()
                UpdateRangeChecking()
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Overloads Property MinValueObj() As Object
            Get
                Return _MinValue
            End Get
            Set(ByVal Value As Object)
                If ValuesEqual(Value, _MinValue) Then Exit Property

                If IsNumeric(Value) Then 'Nullstates are treated as numbers in IsNumeric().
                    'Check for numeric values BEFOR we check for nullstate to prevent overloading
                    'the property setter for this property by assigning the minValueState's state.
                    _MinValue = Value
                ElseIf IsNothing(Value) Or IsDBNull(Value) Then
                    _MinValue = Nothing
                Else
                    Throw New ArgumentException("MinValue must be a valid number or a string with a valid number format.")
                End If

                UpdateNumericFormat()
                UpdateRangeChecking()
            End Set
        End Property

        Overloads Property Text() As String
            Get
                ' In the designer the text shows the formatted Value through GenericADO.DbStr
                ' rather than the base text.
                If DesignMode Then
                    Return GenericADO.DbStr(Value)
                Else
                    Return MyBase.Text
                End If
            End Get
            Set(ByVal Value As String)
                ' With TextDetached the string goes to the raw text. Otherwise it is assigned to
                ' Value, so the base control parses it as a number.
                If TextDetached Then
                    MyBase.Text = Value
                Else
                    MyBase.Value = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' All setup below runs only at run time; the designer keeps the base defaults.
        ''' </summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If DesignMode Then Exit Sub

            ' Needed because the DataType override discards assignments; this sets the base type
            ' directly.
            MyBase.DataType = GetType(Double)
            ShowDropDownButton = False
            EmptyAsNull = True

            ' Only the system Window default is replaced; a BackColor chosen explicitly is kept.
            If Me.BackColor = SystemColors.Window Then Me.BackColor = Color.White

            ' Lenient defaults: bad input is kept silently and focus may leave.
            ' UpdateRangeChecking tightens these when a bound exists.
            ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
            ErrorInfo.CanLoseFocus = True
            ErrorInfo.BeepOnError = False
            ErrorInfo.ShowErrorMessage = False

            ' Bounds assigned before the control was created were already applied, but the
            ' ErrorInfo lines above have just overwritten those settings. This reapplies the
            ' bound's message and focus rules.
            If MaxValueObj IsNot Nothing Or MinValueObj IsNot Nothing Then
                UpdateRangeChecking()
            End If

        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)

            'Prevent users from selecting an ISONumericEdit's text.
            If [ReadOnly] Then
                ' Keeps a read-only box from showing selected text on entry.
                SelectionLength = 0
            End If
        End Sub

        ''' <summary>
        ''' Commits typed text first so the spin starts from what is shown even without focus. An
        ''' empty box is seeded with DefaultValue so there is a number to step from.
        ''' </summary>
        Protected Overrides Sub OnUpDownButtonClick(ByVal e As C1.Win.C1Input.UpDownButtonClickEventArgs)
            'Make sure the value updates even if the ISONumericEdit doesn't have the focus
            UpdateValueWithCurrentText()
            If ValueIsDbNull Then Value = DefaultValue()

            MyBase.OnUpDownButtonClick(e)

            ' The sign of Delta picks the event, and a zero Delta raises neither. Both are raised
            ' after the base has applied the step.
            If e.Delta <> 0 Then
                If e.Delta > 0 Then
                    RaiseEvent AfterUpButtonPress(Me, EventArgs.Empty)
                Else
                    RaiseEvent AfterDownButtonPress(Me, EventArgs.Empty)
                End If
            End If

        End Sub

        ''' <summary>
        ''' Filters keystrokes before the base sees them. Handled keys are still passed on to the
        ''' base with Handled set.
        ''' </summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim nfi As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
            Dim ds As String = nfi.NumberDecimalSeparator
            Dim gs As String = nfi.NumberGroupSeparator
            Dim ns As String = nfi.NegativeSign
            Dim typedChar As String = e.KeyChar.ToString

            ' Each comparison is against a one-character string, so only single-character
            ' separators and signs can match.
            If Not Char.IsDigit(e.KeyChar) AndAlso Not typedChar.Equals(ds) AndAlso _
                Not typedChar.Equals(gs) AndAlso Not typedChar.Equals(ns) AndAlso Not e.KeyChar = ControlChars.Back Then
                ' A disallowed character is blocked only without Ctrl or Alt, so shortcut
                ' combinations still reach the base. For example, a plain "a" is blocked.
                If (Control.ModifierKeys And (Keys.Control Or Keys.Alt)) = 0 Then e.Handled = True
            Else
                ' The minus sign is refused when MinValue parses to 0 or more, since negatives can
                ' never be valid then.
                If typedChar.Equals(ns) AndAlso Not AllowNegativeSign() Then
                    e.Handled = True
                End If
                ' With zero decimal places the decimal separator cannot be typed at all.
                If typedChar.Equals(ds) AndAlso DecimalPlaces = 0 Then
                    e.Handled = True
                End If
            End If

            ' An OverflowException from the base is swallowed, so an over-long entry does not fail
            ' the keystroke.
            Try
                MyBase.OnKeyPress(e)
            Catch ex As OverflowException
                'Ignore the exception
            End Try
        End Sub

        ''' <summary>
        ''' The base is not called, so the wheel never changes the value.
        ''' </summary>
        Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
            'Turning off the mouse scroll wheel --- It changed the control value before the UpDownButtonClick event.
        End Sub

        ''' <summary>
        ''' Returns 0 clamped into the bounds. With Min 5 and Max 10: Min(10, 0) gives 0, then
        ''' Max(5, 0) gives 5. With only Max -3 the result is -3.
        ''' </summary>
        Protected Function DefaultValue() As Double
            DefaultValue = 0
            If MaxValue IsNot Nothing Then DefaultValue = Math.Min(CDbl(MaxValue), DefaultValue)
            If MinValue IsNot Nothing Then DefaultValue = Math.Max(CDbl(MinValue), DefaultValue)
        End Function

        ''' <summary>
        ''' A MinValue of "-1" gives True and "0" gives False. No minimum fails TryParse and gives
        ''' True.
        ''' </summary>
        Private Function AllowNegativeSign() As Boolean
            Dim minVal As Double

            If Double.TryParse(MinValue, minVal) Then
                Return (minVal < 0)
            Else
                Return True 'default to showing the negative sign
            End If
        End Function

        ''' <summary>
        ''' Builds one custom pattern for both display and edit. With Max 250, Min -99 and 2 decimal
        ''' places: the decimal part is ".##", the positive section "##0.##" and the negative
        ''' section "-#0.##". CCM joins the two sections with the ";" separator.
        ''' </summary>
        Private Sub UpdateNumericFormat()
            If DesignMode Then Exit Sub

            Const DECIMAL_MASK_CHAR As String = "#"
            Dim positivePattern As String
            positivePattern = ""

            ' The decimal part is "." padded with "#" to DecimalPlaces+1 characters, so 3 places
            ' give ".###".
            Dim dpPattern As String = IfStr(DecimalPlaces > 0, ".".PadRight(DecimalPlaces + 1, CChar(DECIMAL_MASK_CHAR)))

            Dim nPosition As Integer
            nPosition = NumOfCharsBeforeDecimal_Positive()
            ' When the maximum is 0 or below, the helper returns -1 and no positive section is
            ' built.
            If nPosition > 0 Then
                positivePattern = "0".PadLeft(nPosition, CChar(DECIMAL_MASK_CHAR)) & dpPattern
            End If

            Dim nNegative As Integer
            nNegative = NumOfCharsBeforeDecimal_Negative()
            ' A negative section is added only when the minimum is below zero or there is no
            ' minimum.
            If nNegative > 0 Then
                positivePattern = CCM(positivePattern, _
                    ("-" & "0".PadLeft(nNegative, CChar(DECIMAL_MASK_CHAR)) & dpPattern), ";")
            End If

            DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
            EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat

            EditFormat.CustomFormat = positivePattern
            DisplayFormat.CustomFormat = positivePattern

            ' Re-commits the current text so the held value follows the new pattern.
            If Not String.IsNullOrEmpty(Text) Then UpdateValueWithCurrentText()

        End Sub

        Private Function NumOfCharsBeforeDecimal_Positive() As Integer
            'Returns the number of digits left of the radix point in the maximum value.
            'Returns -1 if the Max possible value is not positive.
            'Returns MAX_NUMBER_LENGTH if there is no Max value.
            Dim maxPositiveVal As Double = 0

            ' MaxValue is Nothing when unbounded, so TryParse fails and the full default width is
            ' used.
            If Double.TryParse(MaxValue, maxPositiveVal) Then

                If maxPositiveVal > 0 Then
                    ' Counts integer digits after dropping the fraction. For example, 250.7
                    ' becomes 250, which is "250", so 3.
                    Return Math.Truncate(maxPositiveVal).ToString(CultureInfo.InvariantCulture).Length
                Else
                    Return -1                   'Return -1 if there is no positive value
                End If
                'Else MaxValue is undefined; therefore infinite
            Else
                Return MAX_NUMBER_LENGTH
            End If
        End Function

        Private Function NumOfCharsBeforeDecimal_Negative() As Integer
            'Returns the number of digits left of the radix point in the minimum value.
            'Returns -1 if the Min possible value is not negative.
            'Returns MAX_NUMBER_LENGTH if there is no Min value.

            Dim minNegativeVal As Double = 0
            If Double.TryParse(MinValue, minNegativeVal) Then

                If minNegativeVal < 0 Then
                    ' For example, -99.5 becomes -99, which is "-99": 3 characters, minus 1 for
                    ' the sign, giving 2.
                    Return Math.Truncate(minNegativeVal).ToString(CultureInfo.InvariantCulture).Length - 1     '-1 for the minus sign
                Else
                    Return -1                   'Return -1 if there is no negative value
                End If
                'Else MinValue is undefined; therefore infinite
            Else
                Return MAX_NUMBER_LENGTH
            End If
        End Function

        ''' <summary>
        ''' Keeps at most one validation interval, rebuilt from scratch at each call. Clearing both
        ''' bounds empties the intervals but leaves the ErrorInfo settings from an earlier bound in
        ''' place.
        ''' </summary>
        Private Sub UpdateRangeChecking()
            If DesignMode Then Exit Sub

            PostValidation.Intervals.Clear()

            If MaxValueObj IsNot Nothing Or MinValueObj IsNot Nothing Then
                ' Both ends are inclusive, and the bounds are passed as the stored objects.
                PostValidation.Intervals.AddRange(New ValueInterval() _
                    {New ValueInterval(MinValueObj, MaxValueObj, True, True)})

                ' Builds the phrase from whichever bounds exist. With both, CCM joins the two
                ' phrases using " and ", after "greater than or equal to" for the minimum and
                ' "less than or equal to" for the maximum.
                Dim RangeSentencePiece As String = CCM(IfStr(MinValueObj IsNot Nothing, "greater than or equal to " & MinValue), _
                    IfStr(MaxValueObj IsNot Nothing, "less than or equal to " & MaxValue), " and ")

                ErrorInfo.ErrorMessage = "A valid number for this field must be " & RangeSentencePiece & "."
                ErrorInfo.ShowErrorMessage = True
                ' With a bound set, an out-of-range value shows the message and keeps focus,
                ' replacing the lenient defaults from OnCreateControl.
                ErrorInfo.CanLoseFocus = False
                ErrorInfo.ErrorMessageCaption = "Out of Range"
            End If
        End Sub

        ''' <summary>
        ''' Both null-like gives True, and exactly one null-like gives False. Two numerics compare
        ''' as Doubles, so "2" equals 2.0. Two non-numerics throw, and a numeric against a
        ''' non-numeric gives False.
        ''' </summary>
        Private Function ValuesEqual(ByVal val1 As Object, ByVal val2 As Object) As Boolean
            If IsNothingOrDBNull(val1) Then Return IsNothingOrDBNull(val2)
            If IsNothingOrDBNull(val2) Then Return IsNothingOrDBNull(val1)

            If IsNumeric(val1) And IsNumeric(val2) Then Return CDbl(val1).Equals(CDbl(val2))

            If Not IsNumeric(val1) And Not IsNumeric(val2) Then Throw New InvalidOperationException("Val1 and Val2 are not nothing but non-numeric. Val1:" & val1.ToString & " Val2:" & val2.ToString)

            Return False
        End Function

        Protected Overrides Sub OnTextChanged(e As EventArgs)

            MyBase.OnTextChanged(e)

            Dim n As Double
            Dim Val As Object = Nothing

            ' Acts only when ParseContent succeeds and the text, read with the current culture,
            ' gives a different number from the parsed value.
            If ParseContent(Val, Me.ErrorInfo) = ErrorReasonEnum.None AndAlso Double.TryParse(Text, n) AndAlso n <> CDbl(Val) Then

                ' The field is looked up on C1TextBox itself, where it is declared. Each Static
                ' local keeps its reflection lookup after the first run for this instance.
                Static fldRef As FieldInfo = GetType(C1TextBox).GetField("ag", BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim decimalParserQ = fldRef.GetValue(Me)
                If decimalParserQ IsNot Nothing Then

                    Static fldRef1 As FieldInfo = decimalParserQ.GetType().GetField("c", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Dim decimalParserF = fldRef1.GetValue(decimalParserQ)
                    If decimalParserF IsNot Nothing Then
                        Static fldRef2 As FieldInfo = decimalParserF.GetType().GetField("q", BindingFlags.Instance Or BindingFlags.NonPublic)
                        Static paType As Type = fldRef2.FieldType
                        Static constRef As ConstructorInfo = paType.GetConstructor(BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(Double)}, Nothing)
                        ' Replaces the object held in "q" with a new instance of that field's
                        ' type, built through its non-public Double constructor from n.
                        fldRef2.SetValue(decimalParserF, (constRef).Invoke({n}))

                        Static fldRef3 As FieldInfo = decimalParserF.GetType().GetField("r", BindingFlags.Instance Or BindingFlags.NonPublic)

                        ' Which field is copied into "r" depends only on the sign of n: "l" when
                        ' it is negative, "k" otherwise.
                        If n < 0 Then
                            Static fldRef4 As FieldInfo = decimalParserF.GetType().GetField("l", BindingFlags.Instance Or BindingFlags.NonPublic)
                            fldRef3.SetValue(decimalParserF, fldRef4.GetValue(decimalParserF))
                        Else
                            Static fldref5 As FieldInfo = decimalParserF.GetType().GetField("k", BindingFlags.Instance Or BindingFlags.NonPublic)
                            fldRef3.SetValue(decimalParserF, fldref5.GetValue(decimalParserF))
                        End If

                        Static mtdRef As MethodInfo = decimalParserF.GetType().GetMethod("k", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, CallingConventions.Any, {}, Nothing)
                        ' Both parameterless private methods are invoked in this order once the
                        ' fields above are written.
                        mtdRef.Invoke(decimalParserF, {})
                        Static mtdRef1 As MethodInfo = decimalParserF.GetType().GetMethod("o", BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, CallingConventions.Any, {}, Nothing)
                        mtdRef1.Invoke(decimalParserF, {})

                    End If
                End If

            End If

        End Sub

        ''' <summary>
        ''' After the base handles the key, this follows "ag", then "c", then "q" and rewrites "a",
        ''' "b" and "c" on the last object from the current text.
        ''' </summary>
        Protected Overrides Sub ProcessKeyDown(e As KeyEventArgs)
            MyBase.ProcessKeyDown(e)

            Static fldRef As FieldInfo = GetType(C1TextBox).GetField("ag", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim decimalParserQ = fldRef.GetValue(Me)
            If decimalParserQ IsNot Nothing Then
                Static fldRef1 As FieldInfo = decimalParserQ.GetType().GetField("c", BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim decimalParserF = fldRef1.GetValue(decimalParserQ)
                If decimalParserF IsNot Nothing Then
                    Static fldRef2 As FieldInfo = decimalParserF.GetType().GetField("q", BindingFlags.Instance Or BindingFlags.NonPublic)
                    Dim decimalParserR = fldRef2.GetValue(decimalParserF)
                    If decimalParserR IsNot Nothing Then
                        Static fldRef3 As FieldInfo = decimalParserR.GetType().GetField("a", BindingFlags.Instance Or BindingFlags.NonPublic)
                        Static fldRef4 As FieldInfo = decimalParserR.GetType().GetField("b", BindingFlags.Instance Or BindingFlags.NonPublic)
                        Static fldRef5 As FieldInfo = decimalParserR.GetType().GetField("c", BindingFlags.Instance Or BindingFlags.NonPublic)

                        ' The text, without its negative sign, is split on the culture's decimal
                        ' separator. With a single part the whole text counts as integer digits,
                        ' e.g. "123" stores bytes {1,2,3} and length 3 in both "b" and "c".
                        Dim nfi As NumberFormatInfo = CultureInfo.CurrentCulture.NumberFormat
                        Dim decimalParts = Text.Replace(nfi.NegativeSign, "").Split({nfi.NumberDecimalSeparator}, StringSplitOptions.None)
                        ' Split always returns at least one element, so this test never fails.
                        If decimalParts.Count > 0 Then
                            If decimalParts.Count = 1 Then
                                Dim numChars = decimalParts(0).ToCharArray()
                                Dim numbers(numChars.Count - 1) As Byte
                                For nn = 0 To numChars.Count - 1
                                    ' Val turns each digit character into its number, so "7" gives
                                    ' 7.
                                    numbers(nn) = Val(numChars(nn))
                                Next
                                fldRef3.SetValue(decimalParserR, numbers)
                                fldRef4.SetValue(decimalParserR, decimalParts(0).Length)
                                fldRef5.SetValue(decimalParserR, decimalParts(0).Length)
                            Else
                                ' users partially typed to decimal stage
                                If decimalParts(0).TrimStart("0"c).Length = 0 Then
                                    fldRef4.SetValue(decimalParserR, decimalParts(1).Length)
                                End If
                            End If

                        End If
                    End If
                End If
            End If

        End Sub

        Protected Overrides Sub OnValueChanged(e As EventArgs)
            ' When the text differs from Value.ToString, for example "1.50" against 1.5, the text
            ' is committed and the base event is not raised in this call. Otherwise the base
            ' raises ValueChanged.
            If Not String.IsNullOrEmpty(Text) AndAlso Not Trim(Text) = Value.ToString Then
                UpdateValueWithCurrentText()
            Else
                MyBase.OnValueChanged(e)
            End If
        End Sub
    End Class

End Namespace
