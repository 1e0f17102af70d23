Namespace NNM
Public Class ISOTimeEdit
    Inherits C1.Win.C1Input.C1DateEdit

#Region "Edited Properties/Methods"

    ''' <summary>
    ''' This returns Nothing when there is no date. With the default format, 9:05 gives "09:05".
    ''' </summary>
    Public Shadows ReadOnly Property ValueText(Optional TextFormat As String = "HH:mm") As String
        Get
            If IsDate(Value) And Not Value Is Nothing Then
                Return Format(Value, TextFormat)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Value must hold a DateTime; when it is empty (DBNull), the DirectCast throws.
    ''' </summary>
    Public Function ValueAsDateTime() As DateTime
        Return NDDateTime.TimeOnly(DirectCast(Value, DateTime))
    End Function

#End Region

#Region "Standard Functionality"

    ''' <summary>
    ''' Overridable method to apply general code once the control has been instantiated.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        If Not DesignMode Then
            ErrorInfo.ErrorAction = CType(2, C1.Win.C1Input.ErrorActionEnum)
            ErrorInfo.CanLoseFocus = True
            ErrorInfo.BeepOnError = False
            ErrorInfo.ShowErrorMessage = False

            ParseInfo.Inherit = CType(219, C1.Win.C1Input.ParseInfoInheritFlags)
        End If

    End Sub

    ''' <summary>
    ''' Traps the mouse wheel event 
    ''' </summary>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub
    ''' <summary>
    ''' Overrides the native up/down button click to handle only hh:mm or hh
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overrides Sub OnUpDownButtonClick(e As C1.Win.C1Input.UpDownButtonClickEventArgs)

        ' Spin clicks act only while the box is focused, because the field is chosen from the
        ' caret.
        If Me.Focused Then
            Dim Position As Integer

            ' When handling DateTimeMask values with optional fields, null fields need 
            ' to be filled in  with values (required by StartDate/EndDate getter/ setters).
            ' before performing comparisons
            If Me.Text <> Me.NullText Then
                ' Assigning Text moves the caret, so its position is saved and restored; the colon
                ' count below depends on it.
                If Me.Text.Contains("_") Then
                    Position = Me.SelectionStart
                    Me.Text = Me.Text.Replace("_", "0")
                    Me.SelectionStart = Position
                End If
            End If

            UpdateValueWithCurrentText()

            ' An empty value is not stepped. The first click only sets today's date at midnight.
            If IsDBNull(Value) Then
                Value = Now.Date
                Return
            End If

            Try
                Dim checkedDate As DateTime = CDate(Value)
            Catch ex As C1.Win.C1Input.ValidationException
                ' Conversion failed
                Undo()
            End Try

            Dim _mPos As Integer = 0
            ' Counting the colons before the caret tells which field it sits in: 0 steps hours, 1
            ' minutes, 2 seconds. For example, with the caret at index 4 of "12:34", one colon is
            ' passed, so minutes step.
            For i As Integer = 0 To Me.SelectionStart - 1
                If Me.Text.Substring(i, 1) = ":" Then _mPos = _mPos + 1
            Next

            Dim newDt As DateTime

            Select Case _mPos

                Case 0  'hh
                    ' The step carries into the date part, so 23:30 plus one hour gives 00:30 of
                    ' the next day.
                    newDt = CDate(Value).AddHours(e.Delta)
                Case 1  'mm
                    newDt = CDate(Value).AddMinutes(e.Delta)
                Case 2  'ss
                    newDt = CDate(Value).AddSeconds(e.Delta)

            End Select

            ' The stepped value is applied only if post-validation accepts it; otherwise the old
            ' Value stays.
            If Me.PostValidation.ValidateValuesAndIntervals(newDt, ErrorInfo) Then
                Value = newDt
            End If
            Select Case _mPos

                Case 0  'hh
                    Me.Select(0, 0)
                Case 1  'mm
                    Me.Select(3, 0)
                Case 2  'ss
                    Me.Select(6, 0)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Handles the keypress events for 24 hour validation 
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcessKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Not e.Handled AndAlso IsNumeric(e.KeyChar) And Not Me.ReadOnly Then
            Dim _MaskContents As Char() = Me.Text.ToArray
            Dim _Pos As Integer = Me.SelectionStart
            Select Case e.KeyChar
                ' A "2" at position 0 is refused when the second digit is above 3, and a "4" at
                ' position 1 when the first digit is above 1, so no hour of 24 or more can be
                ' typed.
                Case "2"
                    If _MaskContents.Length >= 2 AndAlso _
                        IsNumeric(_MaskContents(1)) AndAlso _
                        Val(_MaskContents(1)) > 3 And _
                        _Pos = 0 Then e.Handled = True
                Case "4"
                    If _MaskContents.Length >= 1 AndAlso _
                        IsNumeric(_MaskContents(0)) AndAlso _
                        Val(_MaskContents(0)) > 1 And _
                        _Pos = 1 Then e.Handled = True
            End Select
        End If
        MyBase.ProcessKeyPress(e)
        'mask will automatically put cursor at seconds. remove.
        Me.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Overrides the native on enter to rectify oddities with the masking.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnter(e As System.EventArgs)
        MyBase.OnEnter(e)
        ' A read-only box is not left with its text highlighted on entry.
        If Me.ReadOnly Then Me.SelectionLength = 0

    End Sub

    Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
        ' V1.23h 1:  Control-C,X,V   Copy Cut Paste
        If Not e.Handled And e.Modifiers = Keys.Shift And e.KeyCode = Keys.Insert And Not Me.ReadOnly Then
            e.Handled = True
            Dim s As String = Clipboard.GetText(TextDataFormat.Text)
            ' V1.47: Only paste dates!
            If IsDate(s) Then
                Me.Value = CType(s, DateTime)

                ' The caret goes to index 5, just after "HH:mm".
                Me.SelectionStart = 5
            End If
        End If

        ' V1.23h 20: Allow Delete to clear dates.
        If Not e.Handled And e.KeyCode = Keys.Delete And Not Me.ReadOnly AndAlso _
            (Me.SelectionLength = 5 Or e.Modifiers <> Nothing) Then
            Me.Value = DBNull.Value
            UpdateValueWithCurrentText()
            e.Handled = True
        End If

        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
        'V1.23h 1: Control-A,C,X,V   Select-All Copy Cut Paste
        ' V1.47 mods
        If Not e.Handled And e.KeyChar = ChrW(1) Then
            e.Handled = True
            ' Select-All
            Me.SelectAll()
        End If

        ' V1.23h 1: Control-C,X,V   Copy Cut Paste
        If Not e.Handled And e.KeyChar = ChrW(3) Then
            e.Handled = True
            ' Copy
            ' V1.6: this [.Text] was [.ValueText], also external text.
            Clipboard.SetText(Me.Text)
        End If

        If Not e.Handled And e.KeyChar = ChrW(24) And Not Me.ReadOnly Then
            e.Handled = True
            ' Cut
            'V1.6: this [.Text] was [.ValueText], also external text.
            Clipboard.SetText(Me.Text)
            Me.Value = Nothing
        End If

        If Not e.Handled And e.KeyChar = ChrW(22) And Not Me.ReadOnly Then
            e.Handled = True
            ' Paste
            Dim s As String = Clipboard.GetText(TextDataFormat.Text)
            ' V1.47: Only paste dates!
            If IsDate(s) Then
                Me.Value = CType(s, DateTime)

                Me.SelectionStart = 5
            End If
        End If

        ' Only an uppercase "T" sets the time; a lowercase "t" goes on to the mask.
        If Not e.Handled And (e.KeyChar = "T" And Not Me.ReadOnly) Then
            e.Handled = True
            Me.Value = NDDateTime.TimeOnly(Now)
        End If

        MyBase.OnKeyPress(e)

    End Sub

    Public Shadows Sub Clear()
        ' Clears date.
        Me.Value = DBNull.Value

    End Sub

#End Region

End Class

Public Class ZoomPolicy_ISOTimeEdit
    Inherits C1.Win.TouchToolKit.ZoomPolicy
    Public Overloads Overrides ReadOnly Property TargetType As System.Type
        Get
            Return GetType(ISOTimeEdit)
        End Get
    End Property

    Public Overloads Overrides Sub ZoomBounds(control As System.Windows.Forms.Control, infos As C1.Win.TouchToolKit.ZoomBoundsInfo)
        Dim boundsOrg As Rectangle = infos.CurrentBounds
        Dim boundsDest As Rectangle = infos.Zoom(infos.CurrentBounds)

        Dim tb As ISOTimeEdit = DirectCast(control, ISOTimeEdit)
        Dim nullText As String = tb.NullText

        If Not String.IsNullOrEmpty(nullText) Then
            Dim nullTextWidth As Integer = TextRenderer.MeasureText(nullText, control.Font).Width
            Dim scrollbarWidth As Integer = System.Windows.Forms.SystemInformation.VerticalScrollBarWidth

            ' When NullText is set, the width fits that text, plus one scrollbar width and 4
            ' pixels. For example, 60 + 17 + 4 = 81.
            boundsDest.Width = nullTextWidth + scrollbarWidth + 4
        End If

        ' SetBounds is called only when the bounds actually change.
        If boundsDest <> boundsOrg Then
            control.SetBounds(boundsDest.X, boundsDest.Y, boundsDest.Width, boundsDest.Height, System.Windows.Forms.BoundsSpecified.All)
        End If
    End Sub
End Class
End Namespace
