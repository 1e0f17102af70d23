Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid
Imports System.Web

Namespace NNM
Public Class ISOComboBox
	Inherits Global.C1.Win.C1Input.C1ComboBox

#Region "Properties"
	Private _itemsDataSource As Object
	Public Overrides Property Text As String
		Get
			Return MyBase.Text
		End Get
		Set(value As String)
			' With detached text, a known text selects its item. For a wrapped list the box then
			' shows the raw, unescaped text of that item even if the escaped form was passed in.
			If MyBase.TextDetached Then
				Dim index As Integer = ItemIndexOfText(value)
				If index >= 0 Then
					MyBase.SelectedIndex = index
					If _usingEscapedList Then
						Dim item As ComboBoxItem = CType(MyBase.ItemsDataSource, IList)(index)
						MyBase.Text = GenericADO.DbStr(item.Text)
					Else
						MyBase.Text = value
					End If
				Else
					' Unknown text clears a DropDownList, since only list entries may be shown
					' there. Other styles keep the text as a free value.
					If MyBase.DropDownStyle = DropDownStyle.DropDownList Then
						Me.Clear()
					Else
						MyBase.Value = value
						MyBase.Text = value
					End If
				End If
			Else
				Me.Value = value
			End If
		End Set
	End Property
	''' <summary>
	''' Implements a helper used to get and set the value of the ISOComboBox.  When reading the value,
	''' this item merely calls the base class version.  When writing the value, if a value is present in the
	''' combo box drop down list, the textbox is set to that text.  If the value is Nothing or an empty
	''' string, the combo text is set to nothing and the selectedIndex is set to -1.  Otherwise, if the value is not
	''' found in the drop down list, an exception is thrown.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Overloads Property Value As Object
		Get
			Return MyBase.Value
		End Get
		Set(ByVal value As Object)
			' Null, DBNull and blank strings that are not in the list clear the box. Any other
			' unknown value throws in DropDownList style and is kept as a free value in the other
			' styles.
			Dim newIndex As Integer = ItemIndexOfValue(value)
			If newIndex >= 0 Then
				MyBase.SelectedIndex = newIndex
			Else
				If IsNothing(value) Or IsDBNull(value) _
				 Or (TypeOf value Is String AndAlso String.IsNullOrWhiteSpace(CType(value, String))) Then
					Me.Clear()
				ElseIf MyBase.DropDownStyle = DropDownStyle.DropDownList Then
					Throw New InvalidOperationException("Value '" & value.ToString() & "' not found in item collection.")
				Else
					MyBase.Value = value
					If MyBase.TextDetached Then
						MyBase.Text = value.ToString()
					End If
				End If
			End If
		End Set
	End Property

	Private _itemsDisplayMember As String
	''' <summary>
	''' Get/set which member of the value type should be displayed in the combo box
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shadows Property ItemsDisplayMember As String
		Get
			Return _itemsDisplayMember
		End Get
		Set(ByVal value As String)
			_itemsDisplayMember = GetCorrectNameCasing(value)
			' With a wrapped list the base class keeps displaying "EscapedText". The name stored
			' here is read by ComboBoxItem instead.
			If Not _usingEscapedList Then
				MyBase.ItemsDisplayMember = _itemsDisplayMember
			End If
		End Set
	End Property

	Private _itemsValueMember As String
	Public Shadows Property ItemsValueMember As String
		Get
			Return _itemsValueMember
		End Get
		Set(ByVal value As String)
			_itemsValueMember = GetCorrectNameCasing(value)
			If Not _usingEscapedList Then
				MyBase.ItemsValueMember = _itemsValueMember
			End If
			' A non-blank value member turns on detached text, and nothing in this class turns it
			' off again.
			If Not String.IsNullOrWhiteSpace(value) Then
				MyBase.TextDetached = True
			End If
		End Set
	End Property

	Public Shadows Property ItemsDataSource As Object
		Get
			Return _itemsDataSource
		End Get
		Set(ByVal value As Object)
			' return the default view in the case of a DataTable DS
			Dim dsvalue As Object
			' A DataTable is swapped for its DefaultView, a DataView, which is an IList of
			' DataRowView whose columns show up as properties through TypeDescriptor.
			If TypeOf value Is DataTable Then
				dsvalue = CType(value, DataTable).DefaultView
			Else
				dsvalue = value
			End If

			Dim oldDataSourceSet As Boolean = False
			If MyBase.ItemsDataSource IsNot Nothing Then
				oldDataSourceSet = True
			End If

			' The unwrapped source is stored before the member names are recased below, because
			' GetCorrectNameCasing reads the first item of this field. The base class gets the
			' wrapped list instead, so its indexes line up one to one with this source.
			_itemsDataSource = dsvalue
			If TypeOf dsvalue Is IEnumerable Then
				'wrap data items so that escaped text can be displayed
				_usingEscapedList = True
				Dim newDataSource As New List(Of Object)
				For Each rowItem As Object In CType(dsvalue, IEnumerable)
					newDataSource.Add(New ComboBoxItem(rowItem, Me))
				Next
				MyBase.ItemsDataSource = newDataSource

				' Insure the base class members Casing matches the sub-items so that
				' the base class code can bind with no problem
				_itemsDisplayMember = GetCorrectNameCasing(_itemsDisplayMember)
				_itemsValueMember = GetCorrectNameCasing(_itemsValueMember)

				' The ComboBoxItem object has two public value fields
				' Set them to match the base class collection members
				MyBase.ItemsValueMember = "Value"
				MyBase.ItemsDisplayMember = "EscapedText"
			Else
				_usingEscapedList = False
				' A null source unbinds the base class. Any other non-enumerable source is
				' rejected.
				If dsvalue IsNot Nothing Then
					Throw New NotImplementedException("Use of an Non-IEnumerable with an ISOComboBox is not supported for ItemsDataSource.")
				Else
					MyBase.ItemsDataSource = dsvalue
					MyBase.ItemsValueMember = GetCorrectNameCasing(MyBase.ItemsValueMember)
					MyBase.ItemsDisplayMember = GetCorrectNameCasing(MyBase.ItemsDisplayMember)
				End If
			End If

			' Replacing a source that was already set drops the old selection, because its index
			' would point into the new list.
			If oldDataSourceSet Then
				Clear()
			End If
		End Set
	End Property

	''' <summary>
	''' This is the wrapped ComboBoxItem list bound to the base class, not the caller's source.
	''' </summary>
	Protected ReadOnly Property ItemsDataSourceInternal As IList
		Get
			Return CType(MyBase.ItemsDataSource, IList)
		End Get
	End Property

	Protected Shared FocusedBackColor As Color = Color.FromArgb(50, 153, 255)

	Protected _usingEscapedList As Boolean = False
	Private _savedBackColor As Color = Color.Empty
	Private _savedForeColor As Color = Color.Empty
#End Region

	Public Sub New()
		' These handlers give the open drop-down the same keyboard handling as the box itself.
		AddHandler Me.DropDownForm.KeyPress, AddressOf DropDownFormKeyPress
		AddHandler Me.DropDownForm.KeyDown, AddressOf DropDownFormKeyDown
	End Sub

	Public Overrides Sub OpenDropDown()
		MyBase.OpenDropDown()
		Me.DropDownForm.Refresh()
		Me.MouseClickPassThrough = True
	End Sub

	''' <summary>
	''' Dereferences the selectedValue and selectedItem values
	''' </summary>
	''' <remarks></remarks>
	Public Sub Clear()
		' The base class keeps its selection in the private fields "_selectedIndex" and
		' "_selectedValue", which are written here by reflection because setting Value to Nothing
		' alone does not reset the selection. If either field is renamed, GetField returns Nothing
		' and the SetValue calls below fail.
		Dim selectedIndexField As System.Reflection.FieldInfo = GetType(C1.Win.C1Input.C1ComboBox).GetField("_selectedIndex", System.Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
		Dim selectedValueField As System.Reflection.FieldInfo = GetType(C1.Win.C1Input.C1ComboBox).GetField("_selectedValue", System.Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
		' Value and Text are cleared before the private fields are reset. The fields are then
		' written directly, which raises no events, so SelectedIndexChanged and
		' SelectedItemChanged are raised by hand afterwards.
		MyBase.Value = Nothing
		If MyBase.TextDetached Then
			MyBase.Text = Nothing
		End If
		selectedIndexField.SetValue(Me, -1)
		selectedValueField.SetValue(Me, Nothing)
		OnSelectedIndexChanged()
		OnSelectedItemChanged()
	End Sub

#Region "Form Code"
	''' <summary>
	''' This function returns the correct casing of field names
	''' </summary>
	''' <param name="Value"></param>
	''' <returns>Returns the corrected name if found, or the value name field</returns>
	''' <remarks></remarks>
	Protected Function GetCorrectNameCasing(Value As String) As String
		Dim returnvalue As String = Value
		' Validate Data Source
		If Not String.IsNullOrEmpty(Value) _
		 AndAlso ItemsDataSource IsNot Nothing _
		 AndAlso TypeOf ItemsDataSource Is IList Then
			Dim fillList As IList = CType(ItemsDataSource, IList)
			If fillList.Count > 0 Then
				' Find Property Descriptor with Correct Name Casing (This will also check if Value, ValueMember, and DisplayMember is
				' a valid property on the ItemsDataSource)
				Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(fillList(0)).Find(Value, False)
				If pd Is Nothing Then
					' Maybe user provided the Value, ValueMember, or DisplayMember in the wrong Casing
					pd = TypeDescriptor.GetProperties(fillList(0)).Find(Value, True)
					If pd IsNot Nothing Then
						returnvalue = pd.Name
					End If
				End If
			End If
		End If
		Return returnvalue
	End Function

	Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
		MyBase.OnFontChanged(e)
		' The base class's style font is kept in step with Font.
		If Not Me.Style.Font.Equals(Me.Font) Then
			Me.Style.Font = Me.Font
		End If
	End Sub

	Protected Overrides Sub OnLeave(e As System.EventArgs)
		MyBase.OnLeave(e)
		If MyBase.DroppedDown Then
			MyBase.CloseDropDown()
		End If
		' In the default style with detached text, typed text that differs from the value is
		' committed when focus leaves.
		If MyBase.TextDetached And MyBase.DropDownStyle = DropDownStyle.Default Then
			If Not Convert.ToString(Value) = Text Then
				MyBase.UpdateValueWithCurrentText()
			End If
		End If
	End Sub

	Protected Overrides Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs)
		Select Case e.KeyCode
			' Delete clears a DropDownList only when the list itself holds an empty entry, so the
			' cleared state matches a real choice. In a read-only box the key is swallowed.
			Case Keys.Delete
				If MyBase.ReadOnly Then
					e.Handled = True
				ElseIf MyBase.DropDownStyle = DropDownStyle.DropDownList AndAlso ItemsContainEmptyValue() Then
					Clear()
				End If
		End Select
		MyBase.OnKeyDown(e)
	End Sub

	Protected Overrides Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs)
		MyBase.OnKeyPress(e)
		If Not MyBase.ReadOnly AndAlso MyBase.DropDownStyle = DropDownStyle.DropDownList Then
			' In DropDownList style the space key toggles the drop-down, and letters, digits,
			' symbols and punctuation jump to the next matching entry.
			If e.KeyChar = Chr(Keys.Space) Then
				If Not MyBase.DroppedDown Then
					OpenDropDown()
				Else
					CloseDropDown(False)
				End If
			ElseIf Char.IsLetterOrDigit(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Then
				Dim index As Integer = FindNextItemIndex(CType(e.KeyChar, String))
				If index >= 0 Then
					MyBase.SelectedIndex = index
				End If
			End If
		End If
	End Sub

	Protected Sub DropDownFormKeyPress(sender As Object, e As KeyPressEventArgs)
		If Not MyBase.ReadOnly Then
			If e.KeyChar = Chr(Keys.Space) Then
				If Not MyBase.DroppedDown Then
					OpenDropDown()
				Else
					CloseDropDown(False)
				End If
			ElseIf Char.IsLetterOrDigit(e.KeyChar) Or Char.IsSymbol(e.KeyChar) Or Char.IsPunctuation(e.KeyChar) Then
				Dim index As Integer = FindNextItemIndex(CType(e.KeyChar, String))
				If index >= 0 Then
					' The drop-down is closed before the new index is set.
					CloseDropDown(False)
					MyBase.SelectedIndex = index
				End If
			End If
		End If
	End Sub

	Protected Sub DropDownFormKeyDown(sender As Object, e As KeyEventArgs)
		Select Case e.KeyCode
			Case Keys.Delete
				If MyBase.ReadOnly Then
					e.Handled = True
				ElseIf MyBase.DropDownStyle = DropDownStyle.DropDownList AndAlso ItemsContainEmptyValue() Then
					Clear()
					CloseDropDown(False)
				End If
		End Select
	End Sub

	''' <summary>
	''' Finds the index of the item or the value of the item if the Items Collection is assigned by a DataSource
	''' and ItemsValueMember and ItemsDisplayMember are empty.  Null and empty string values in the items
	''' collection are interpreted as equivalent by this function.
	''' </summary>
	''' <param name="val"></param>
	''' <returns>returns the index of the value, or -1 if not found</returns>
	''' <remarks></remarks>
	Public Function ItemIndexOfValue(val As Object) As Integer
		Dim index As Integer = -1
		If ItemsDataSource IsNot Nothing AndAlso TypeOf ItemsDataSource Is IList Then
			Dim fillList As IList = CType(ItemsDataSource, IList)
			If fillList.Count > 0 Then
				Dim sVMember As String = IfStr(String.IsNullOrEmpty(ItemsValueMember), _
											ItemsDisplayMember, ItemsValueMember)
				If String.IsNullOrEmpty(sVMember) Then
					Throw New InvalidOperationException("Cannot set Value when ItemsDataSource is set but" & _
											" ItemsDisplayMember and ItemsValueMember are empty.")
				End If
				Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(fillList(0)).Find(sVMember, False)
				If pd IsNot Nothing Then
					For i As Integer = 0 To fillList.Count - 1
						Dim v As Object = pd.GetValue(fillList(i))
						If CompareSystemTypeObjects(val, v) = 0 Then
							index = i
							Exit For
						ElseIf IsNothing(val) Or IsDBNull(val) Or (TypeOf val Is String AndAlso String.IsNullOrWhiteSpace(CType(val, String))) Then
							If IsNothing(v) Or IsDBNull(v) Or (TypeOf v Is String AndAlso String.IsNullOrWhiteSpace(CType(v, String))) Then
								index = i
								Exit For
							End If
						End If
					Next i
				Else
					Throw New InvalidOperationException(String.Format("The property {0} was not found in the ItemsDataSource.", sVMember))
				End If
			End If
		Else	' Searching for matching value in items collection
			If MyBase.Items IsNot Nothing AndAlso MyBase.Items.Count > 0 Then
				For i As Integer = 0 To MyBase.Items.Count - 1
					Dim v As Object = MyBase.Items(i)
					If CompareSystemTypeObjects(val, v) = 0 Then
						index = i
						Exit For
					ElseIf (IsNothing(val) Or IsDBNull(val)) AndAlso (IsNothing(v) Or IsDBNull(v)) Then
						index = i
						Exit For
					End If
				Next i
			End If
		End If
		Return index
	End Function

	''' <summary>
	''' Finds the index of the displayed text or the value of the item if the Items Collection is
	''' assigned by a DataSource and ItemsDisplayMember are empty.  Null and empty
	''' string values in the items collection are interpreted as equivalent by this function.
	''' </summary>
	''' <param name="text"></param>
	''' <returns>returns the index of the value, or -1 if not found</returns>
	''' <remarks></remarks>
	Public Function ItemIndexOfText(text As String) As Integer
		Dim index As Integer = -1
		If ItemsDataSource IsNot Nothing AndAlso TypeOf ItemsDataSource Is IList Then
			'since the type of item in the value list is ComboBoxItem, we need to figure out which property represents
			'the Text And Value
			Dim fillList As IList = CType(MyBase.ItemsDataSource, IList)
			If fillList.Count > 0 Then
				For i As Integer = 0 To fillList.Count - 1
					Dim item As ComboBoxItem = fillList(i)
					Dim v As Object = item.EscapedText
					If CompareSystemTypeObjects(text, v) = 0 Then
						index = i
						Exit For
					ElseIf IsNothing(text) Or IsDBNull(text) Or String.IsNullOrWhiteSpace(text) Then
						If IsNothing(v) Or IsDBNull(v) Or (TypeOf v Is String AndAlso String.IsNullOrWhiteSpace(CType(v, String))) Then
							index = i
							Exit For
						End If
					End If
					'test with unescaped values
					v = item.Text
					If CompareSystemTypeObjects(text, v) = 0 Then
						index = i
						Exit For
					ElseIf IsNothing(text) Or IsDBNull(text) Or String.IsNullOrWhiteSpace(text) Then
						If IsNothing(v) Or IsDBNull(v) Or (TypeOf v Is String AndAlso String.IsNullOrWhiteSpace(CType(v, String))) Then
							index = i
							Exit For
						End If
					End If
				Next i
			End If
		Else	' Searching for matching value in items collection
			If MyBase.Items IsNot Nothing AndAlso MyBase.Items.Count > 0 Then
				For i As Integer = 0 To MyBase.Items.Count - 1
					Dim v As Object = MyBase.Items(i)
					If CompareSystemTypeObjects(text, v) = 0 Then
						index = i
						Exit For
					ElseIf (IsNothing(text) Or IsDBNull(text)) AndAlso (IsNothing(v) Or IsDBNull(v)) Then
						index = i
						Exit For
					End If
				Next i
			End If
		End If
		Return index
	End Function

	''' <summary>
	''' Returns true if an item in the combobox contains an empty value.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ItemsContainEmptyValue() As Boolean
		Dim nIdx As Integer = -1
		Dim returnValue As Boolean
		If ItemsDataSource IsNot Nothing AndAlso TypeOf ItemsDataSource Is IList Then
			Dim fillList As IList = CType(ItemsDataSource, IList)
			If fillList.Count > 0 Then
				Dim sVMember As String = ItemsDisplayMember
				If String.IsNullOrEmpty(sVMember) Then
					Throw New InvalidOperationException("Find the empty value when ItemsDataSource is set but" & _
										" ItemsDisplayMember is empty.")
				End If
				Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(fillList(0)).Find(sVMember, False)
				If pd IsNot Nothing Then
					For i As Integer = 0 To fillList.Count - 1
						Dim v As Object = pd.GetValue(fillList(i))
						If IsNothing(v) Or IsDBNull(v) Or (TypeOf v Is String AndAlso _
							String.IsNullOrWhiteSpace(CType(v, String))) Then
							nIdx = i
							Exit For
						End If
					Next i
				Else
					Throw New InvalidOperationException(String.Format("The property {0} was not found in the ItemsDataSource.", sVMember))
				End If
			End If
		Else	' Searching for matching value in items collection
			If MyBase.Items IsNot Nothing AndAlso MyBase.Items.Count > 0 Then
				For i As Integer = 0 To MyBase.Items.Count - 1
					Dim v As Object = MyBase.Items(i)
					If IsNothing(v) Or IsDBNull(v) Or (TypeOf v Is String AndAlso String.IsNullOrWhiteSpace(CType(v, String))) Then
						nIdx = i
						Exit For
					End If
				Next i
			End If
		End If
		If nIdx >= 0 Then
			returnValue = True
		Else
			returnValue = False
		End If
		Return returnValue
	End Function

	''' <summary>
	''' Returns the index of the next item in the combo box list where the ItemsDisplayMember property
	''' value apart from the currently selected item.  Searching begins at the first item in the list
	''' if no item is selected.  This function will search from the currently selected item to the
	''' end of the list, then wrap to the beginning and search from there to the currently selected
	''' item to find the next item starting with DisplayValueStartsWith
	''' </summary>
	''' <param name="DisplayValueStartsWith">The Leading string matching the selected items for which the
	''' index will be returned.  All item specified by this operand must be of the same type because the
	''' starts with function is string based.</param>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Function FindNextItemIndex(DisplayValueStartsWith As String) As Integer
		Dim index As Integer = -1
		If ItemsDataSource IsNot Nothing AndAlso TypeOf ItemsDataSource Is IList Then
			Dim fillList As IList = CType(ItemsDataSource, IList)
			If fillList.Count > 0 Then
				Dim sVMember As String = ItemsDisplayMember
				If String.IsNullOrEmpty(sVMember) Then
					Throw New InvalidOperationException("Cannot search the ItemsDataSource when ItemsDisplayMember" & _
										" is empty.")
				End If
				Dim pd As PropertyDescriptor = TypeDescriptor.GetProperties(fillList(0)).Find(sVMember, False)
				If pd IsNot Nothing Then
					' Search for value starting with value selected and ending with list end starting from the selected item
					For i As Integer = MyBase.SelectedIndex + 1 To fillList.Count - 1
						Dim v As Object = Convert.ToString(pd.GetValue(fillList(i)))
						If v.ToString.StartsWith(DisplayValueStartsWith, StringComparison.InvariantCultureIgnoreCase) Then
							index = i
							Exit For
						End If
					Next i
					If index < 0 Then
						' Search for value starting with beginning of list through to selected item
						For i As Integer = 0 To Math.Max(0, MyBase.SelectedIndex)
							Dim v As Object = Convert.ToString(pd.GetValue(fillList(i)))
							If v.ToString.StartsWith(DisplayValueStartsWith, StringComparison.InvariantCultureIgnoreCase) Then
								index = i
								Exit For
							End If
						Next i
					End If
				Else
					Throw New InvalidOperationException(String.Format("The property {0} was not found in the ItemsDataSource.", sVMember))
				End If
			End If
		Else	' Searching for matching value in items collection
			If MyBase.Items IsNot Nothing AndAlso MyBase.Items.Count > 0 Then
				' Search for value starting with value selected and ending with list end starting from the selected item
				For i As Integer = MyBase.SelectedIndex + 1 To MyBase.Items.Count - 1
					Dim v As Object = CType(MyBase.Items(i), Object).ToString
					If v.ToString.StartsWith(DisplayValueStartsWith, StringComparison.InvariantCultureIgnoreCase) Then
						index = i
						Exit For
					End If
				Next i
				If index < 0 Then
					' Search for value starting with beginning of list through to selected item
					For i As Integer = 0 To Math.Max(0, MyBase.SelectedIndex)
						Dim v As Object = CType(MyBase.Items(i), Object).ToString
						If v.ToString.StartsWith(DisplayValueStartsWith, StringComparison.InvariantCultureIgnoreCase) Then
							index = i
							Exit For
						End If
					Next i
				End If
			End If
		End If
		Return index
	End Function

	Protected Overrides Sub OnGotFocus(e As System.EventArgs)
		MyBase.OnGotFocus(e)

		' Highlighting applies only to an editable DropDownList. Color.Empty marks "nothing
		' saved", so OnLostFocus restores nothing for a read-only box.
		If MyBase.DropDownStyle = DropDownStyle.DropDownList Then
			If Not MyBase.ReadOnly Then
				_savedBackColor = MyBase.BackColor
				MyBase.BackColor = FocusedBackColor
				_savedForeColor = MyBase.ForeColor
				MyBase.ForeColor = Color.White
			Else
				_savedBackColor = Color.Empty
				_savedForeColor = Color.Empty
			End If
		End If
	End Sub

	Protected Overrides Sub OnLostFocus(e As System.EventArgs)
		MyBase.OnLostFocus(e)

		If _savedBackColor <> Color.Empty Then
			MyBase.BackColor = _savedBackColor
			_savedBackColor = Color.Empty
		End If

		If _savedForeColor <> Color.Empty Then
			MyBase.ForeColor = _savedForeColor
			_savedForeColor = Color.Empty
		End If
	End Sub
#End Region


End Class

''' <summary>
''' Wraps one source item for display. Value and Text are read through the parent's member names on
''' every call, so changing those names takes effect without rewrapping.
''' </summary>
Public Class ComboBoxItem
	Private _ParentComboBox As ISOComboBox
	Private _DataItem As Object
	Public Property DataItem As Object
		Get
			Return _DataItem
		End Get
		Set(ByVal value As Object)
			_DataItem = value
		End Set
	End Property
	Public Property ParentComboBox As ISOComboBox
		Get
			Return _ParentComboBox
		End Get
		Set(ByVal value As ISOComboBox)
			_ParentComboBox = value
		End Set
	End Property
	Public ReadOnly Property Value As Object
		Get
			Dim v As Object = DataItem
			' Item(name) matches the name exactly, which is why the parent stores member names in
			' their corrected casing. An empty or unmatched member yields the whole data item.
			If ParentComboBox.ItemsValueMember <> "" Then
				' If the value is provided, use it instead of the entire object
				Dim valProp As System.ComponentModel.PropertyDescriptor = TypeDescriptor.GetProperties(DataItem).Item(ParentComboBox.ItemsValueMember)
				If valProp IsNot Nothing Then
					v = valProp.GetValue(DataItem)
				End If
			End If
			Return v
		End Get
	End Property

	Public ReadOnly Property Text As Object
		Get
			Dim v As Object = DataItem
			If ParentComboBox.ItemsDisplayMember <> "" Then
				' If the value is provided, use it instead of the entire object
				Dim valProp As System.ComponentModel.PropertyDescriptor = TypeDescriptor.GetProperties(DataItem).Item(ParentComboBox.ItemsDisplayMember)
				If valProp IsNot Nothing Then
					v = valProp.GetValue(DataItem)
				End If
			End If
			Return v
		End Get
	End Property

	''' <summary>
	''' HTML-encodes the display text, so "A &amp; B" is shown as "A &amp;amp; B".
	''' </summary>
	Public ReadOnly Property EscapedText As String
		Get
			Return HttpUtility.HtmlEncode(GenericADO.DbStr(Text))
		End Get
	End Property

	Public Sub New(DataItem As Object, ParentComboBox As ISOComboBox)
		Me.DataItem = DataItem
		Me.ParentComboBox = ParentComboBox
	End Sub
End Class

End Namespace
