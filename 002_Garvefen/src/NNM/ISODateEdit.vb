Imports System.Windows.Forms
Imports C1.Win.C1Input
Imports Garvefen.NNM
Namespace NNM
''' <summary>
''' Custom version of C1DateEdit that adds clipboard and current-date key shortcuts
''' and sizes itself to its font.
''' </summary>
''' <remarks>
''' See also the Help for the underline Classes
'''   C1.Win.C1Input.C1DateEdit
'''   C1.Win.C1Input.C1DateTextBox
''' </remarks>
Public Class ISODateEdit
	Inherits C1.Win.C1Input.C1DateEdit

#Region "Overrides"

	''' <summary>
	''' Bypasses the incorrect dataTime formatting that occurs when the user
	''' clicks on the up/down arrows.
	''' </summary>
	''' <param name="e"></param>
	''' <remarks>Required for Residence dialog final screen and for Transfer dialog final screen</remarks>
	Protected Overrides Sub OnUpDownButtonClick(ByVal e As UpDownButtonClickEventArgs)

		' Steps only the date part under the caret by e.Delta. It also limits the new value to
		' what PostValidation accepts.
		Dim oldValue As DateTime
		Dim newValue As DateTime
		Dim i, splitDate, Spos As Integer

		If Me.Focused Then
			UpdateValueWithCurrentText()
			' When the value is empty, a click fills in today's date and does not step anything.
			If IsDBNull(Me.Value) Then
				oldValue = Now
				Me.Value = oldValue.Date

			Else
				Try
					oldValue = Me.Value
				Catch eInvalidateValue As C1.Win.C1Input.ValidationException
					Me.Undo()
				End Try
				splitDate = 0

				'FIND CURRENT POSITION IN STRING BY FIGURING HOW MANY BACKSLASHES RECEEDE THE CURRENT CURSOR POSITION
				For i = 0 To SelectionStart - 1  'this is Zero based
					If Me.Text.Substring(i, 1) = "/" Then
						splitDate = splitDate + 1
					End If
				Next

				Select Case splitDate
					Case 0  'first element is month
						oldValue = Me.Value
						newValue = oldValue.AddMonths(e.Delta)
					Case 1  'second element is day
						oldValue = Me.Value
						newValue = oldValue.AddDays(e.Delta)
					Case 2  'third element is year
						oldValue = Me.Value
						newValue = oldValue.AddYears(e.Delta)
				End Select

				'VALIDATES THAT NEW VALUES IS BETWEEN MINDATE, MAXDATE AND BREAKS FORMAT ISSUE
				If PostValidation.ValidateValuesAndIntervals(newValue, ErrorInfo) Then
					Me.Value = newValue
				End If

			End If
			' Moves the caret to the start of the same part. For example, splitDate 1 gives
			' position 3.
			Spos = splitDate * 3
			Me.Select(Spos, 0)
		End If

	End Sub

	Protected Overrides Sub ProcessKeyPress(ByVal e As KeyPressEventArgs)
		MyBase.ProcessKeyPress(e)
		' Clears any selection after every key press.
		SelectionLength = 0
	End Sub
#End Region

	''' <summary>
	''' Image of a blank textbox in situations where the field value is Null
	''' </summary>
	''' <remarks></remarks>
	Public Sub Clear()
		Value = DBNull.Value
	End Sub

	'=================================================================================

	Protected Overrides Sub OnCreateControl()
		MyBase.OnCreateControl()
		If Not Me.DesignMode Then
			' All properties should be set only at runtime
			Me.ErrorInfo.ErrorAction = C1.Win.C1Input.ErrorActionEnum.SetValueOnError
			Me.ErrorInfo.CanLoseFocus = True
			Me.ErrorInfo.BeepOnError = False
			Me.ErrorInfo.ShowErrorMessage = False
			Me.ParseInfo.Inherit = C1.Win.C1Input.ParseInfoInheritFlags.All
		End If

	End Sub

	Protected Overrides Sub OnEnter(e As EventArgs)
		MyBase.OnEnter(e)
		If Me.ReadOnly Then SelectionLength = 0
	End Sub

	Protected Overrides Sub OnFontChanged(e As EventArgs)

		MyBase.OnFontChanged(e)

		' Force font re-sizing of the Calendar control (popup date picker)
		If Me.Calendar.Font.Size <> Me.Font.Size Then
			Me.Calendar.Font = CloneWithResize(Me.Calendar.Font, Me.Font.Size)
			Me.Calendar.TitleFont = CloneWithResize(Me.Calendar.TitleFont, Me.Font.Size)
			Me.Calendar.DayNamesFont = CloneWithResize(Me.Calendar.DayNamesFont, Me.Font.Size)
		End If

		' Dynamically adjust the width of the control according to change of font size.
		' To be effective, the AutoSize property must be False.
		If Not String.IsNullOrEmpty(Me.NullText) Then
			Dim nullTextWidth As Integer = TextRenderer.MeasureText(Me.NullText, Me.Font).Width
			Dim scrollbarWidth As Integer = SystemInformation.VerticalScrollBarWidth
			' For example, NullText measuring 60 px with a 17 px scroll bar gives 60 + 34 + 4 =
			' 98.
			Me.Width = nullTextWidth + scrollbarWidth * 2 + 4
		End If

	End Sub

	''' <summary>
	''' Shift+Insert accepts only clipboard text that IsDate accepts. Other text is dropped, because
	''' e.Handled is already set.
	''' </summary>
	Protected Overrides Sub OnKeyDown(e As KeyEventArgs)

		' Paste function: Shift+Insert
		If Not e.Handled _
			And e.Modifiers = Keys.Shift _
			And e.KeyCode = Keys.Insert _
			And Not Me.ReadOnly Then
			e.Handled = True
			Dim clipValue As String = Clipboard.GetText(TextDataFormat.Text)
			If IsDate(clipValue) Then
				Me.Value = CDate(clipValue)
				Me.SelectionStart = 5
			End If
		End If

		MyBase.OnKeyDown(e)

	End Sub

	''' <summary>
	''' Each shortcut sets e.Handled, so at most one of these actions runs per key.
	''' </summary>
	Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)

		' Select All single-char function: CTRL+A (x01)
		If Not e.Handled _
			And e.KeyChar = Chr(1) Then
			e.Handled = True
			Me.SelectAll()
		End If

		' Copy single-char function: CTRL+C (x03)
		If Not e.Handled _
			And e.KeyChar = Chr(3) _
			And Not String.IsNullOrEmpty(Me.Text) Then
			e.Handled = True
			Clipboard.SetText(Me.Text)
		End If

		' Cut single-char function: CTRL+X (x18)
		If Not e.Handled _
			And e.KeyChar = Chr(24) _
			And Not Me.ReadOnly _
			And Not String.IsNullOrEmpty(Me.Text) Then
			e.Handled = True
			Clipboard.SetText(Me.Text)
			Me.Value = Nothing
		End If

		' Paste single-char function: CTRL+V (x16)
		If Not e.Handled _
			And e.KeyChar = Chr(22) _
			And Not Me.ReadOnly Then
			e.Handled = True
			Dim clipValue As String = Clipboard.GetText(TextDataFormat.Text)
			If IsDate(clipValue) Then
				Me.Value = CDate(clipValue)
				Me.SelectionStart = 5
			End If
		End If

		' Set current date value single-char function: D
		If Not e.Handled _
			And e.KeyChar = "D"c _
			And Not Me.ReadOnly Then
			e.Handled = True
			' Only an uppercase D sets today's date, with no time part.
			Me.Value = NDDateTime.DateOnly(Now)
		End If

		MyBase.OnKeyPress(e)

	End Sub

	''' <summary>
	''' This override is empty, so the wheel never changes the value.
	''' </summary>
	Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
		' Disable change of value with Mouse wheel
	End Sub

	Public Function ValueAsDateTime() As DateTime
		' The cast throws when Value is not a DateTime, for example DBNull after Clear.
		Return NDDateTime.DateOnly(DirectCast(Value, DateTime))
	End Function
End Class
End Namespace
