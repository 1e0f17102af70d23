' Reloads the exam's comment pick lists from the NoteComments table and defines a combo box whose
' text setter can merge a picked item into text that is already there. Refill_Combobox raises
' BypassInsert for the whole refill, so writing the saved text back into a box takes the setter's
' plain-assignment path instead of the list search and insert logic. With the
' "AllowInsertAppendForPhysicalExams" setting on, a picked item is placed at the caret or over the
' selection, joined by ", ". OpenDropDown clears the current selection, and the focus and
' close-dropdown handlers park the caret at the end of the text.
Imports C1.Win.C1Input

Namespace NNM

    Partial Public Class frmPhysicalExam
        Inherits NNM.frmNNMStandardExam

#Region "Combo boxes"

        ''' <summary>
        ''' ComboBoxName is matched case-insensitively against the lowercased control names. A name
        ''' with no matching case fills nothing and only sets and then resets BypassInsert.
        ''' </summary>
        Private Sub Refill_Combobox(ByVal ComboBoxName As String)

            Dim DocumentedValue As String = ""
            ' The clause is concatenated directly after "AND", so it must be a complete SQL
            ' condition on its own.
            Dim Where As String = Get_Where_Clause_For_Comments()

            ' While this is True, PhysExamCombo's Text setter assigns values directly. Restoring
            ' DocumentedValue after each fill therefore does not search the list or run
            ' insert/append.
            BypassInsert = True

            Select Case ComboBoxName.ToLower
                Case "cmbanus"
                    ' The current text is saved before the fill and written back after it, so the
                    ' user's documented entry survives the reload of the list.
                    DocumentedValue = cmbAnus.Text
                    FillComboBoxSQL(cmbAnus, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Anus' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbAnus.Text = DocumentedValue

                Case "cmbabdomen"
                    DocumentedValue = cmbAbdomen.Text
                    FillComboBoxSQL(cmbAbdomen, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Abdomen' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbAbdomen.Text = DocumentedValue

                Case "cmbbackspine"
                    DocumentedValue = cmbBackSpine.Text
                    ' Several boxes read a CommentType that differs from the box name: back/spine
                    ' uses 'Tone', general uses 'Grasp', reflexes uses 'Moro', tone/activity uses
                    ' 'Cry' and oropharynx uses 'Throat'. This matches the column-to-label pairs
                    ' in mdlPhysicalExam.AuditRenamedColumns.
                    FillComboBoxSQL(cmbBackSpine, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Tone' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbBackSpine.Text = DocumentedValue

                Case "cmbchest"
                    DocumentedValue = cmbChest.Text
                    FillComboBoxSQL(cmbChest, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Chest' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbChest.Text = DocumentedValue

                Case "cmbears"
                    DocumentedValue = cmbEars.Text
                    FillComboBoxSQL(cmbEars, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Ears' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbEars.Text = DocumentedValue

                Case "cmbextremities"
                    DocumentedValue = cmbExtremities.Text
                    FillComboBoxSQL(cmbExtremities, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Extremity' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbExtremities.Text = DocumentedValue

                Case "cmbeyes"
                    DocumentedValue = cmbEyes.Text
                    FillComboBoxSQL(cmbEyes, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Eyes' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbEyes.Text = DocumentedValue

                Case "cmbgeneral"
                    DocumentedValue = cmbGeneral.Text
                    FillComboBoxSQL(cmbGeneral, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Grasp' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbGeneral.Text = DocumentedValue

                Case "cmbgenitalia"
                    DocumentedValue = cmbGenitalia.Text
                    FillComboBoxSQL(cmbGenitalia, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Genitalia' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbGenitalia.Text = DocumentedValue

                Case "cmbhead"
                    DocumentedValue = cmbHead.Text
                    FillComboBoxSQL(cmbHead, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Head' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbHead.Text = DocumentedValue

                Case "cmbheart"
                    DocumentedValue = cmbHeart.Text
                    FillComboBoxSQL(cmbHeart, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Heart' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbHeart.Text = DocumentedValue

                Case "cmbhips"
                    DocumentedValue = cmbHips.Text
                    FillComboBoxSQL(cmbHips, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Hips' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbHips.Text = DocumentedValue

                Case "cmbneck"
                    DocumentedValue = cmbNeck.Text
                    FillComboBoxSQL(cmbNeck, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Neck' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbNeck.Text = DocumentedValue

                Case "cmbnose"
                    DocumentedValue = cmbNose.Text
                    FillComboBoxSQL(cmbNose, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Nose' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbNose.Text = DocumentedValue

                Case "cmboropharynx"
                    DocumentedValue = cmbOropharynx.Text
                    FillComboBoxSQL(cmbOropharynx, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Throat' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbOropharynx.Text = DocumentedValue

                Case "cmbreflexes"
                    DocumentedValue = cmbReflexes.Text
                    FillComboBoxSQL(cmbReflexes, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Moro' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbReflexes.Text = DocumentedValue

                Case "cmbskin"
                    DocumentedValue = cmbSkin.Text
                    FillComboBoxSQL(cmbSkin, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Skin' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbSkin.Text = DocumentedValue

                Case "cmbsuckswallow"
                    DocumentedValue = cmbSuckSwallow.Text
                    FillComboBoxSQL(cmbSuckSwallow, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Suck' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbSuckSwallow.Text = DocumentedValue

                Case "cmbtoneactivity"
                    DocumentedValue = cmbToneActivity.Text
                    FillComboBoxSQL(cmbToneActivity, ICLADO.GetConnection, _
                    "SELECT * FROM NoteComments WHERE CommentType = 'Cry' AND " & Where & " ORDER BY comment", _
                    "Comment", "Comment", False)
                    cmbToneActivity.Text = DocumentedValue

            End Select

            ' No Try/Finally surrounds the fills, so this reset runs only when every step above
            ' completes without an exception.
            BypassInsert = False

        End Sub

#End Region

#Region "Specialized Combo Box"
        ''' <summary>
        ''' Class that allows an insert in the middle of an existing string (optionally surrounded by white
        ''' space, for both Windows and Kiosk UI Objects
        ''' </summary>
        ''' <remarks></remarks>
        Private Class PhysExamCombo
            Inherits ISOComboBox

            ''' <summary>
            ''' Sets the text of the combo box by looking for the item in it's list.
            ''' Allows for escaped characters with a comma.
            ''' </summary>
            ''' <value>Value to set in the text of the combo box</value>
            ''' <remarks></remarks>

            Public Overrides Property Text() As String
                Get

                    ' Reading is unchanged; all custom behaviour is in the setter.
                    Return MyBase.Text
                End Get
                Set(ByVal Value As String)
                    'Automatically set the text if input curring on a background process. Don't
                    'process listbox search etc.
                    If Not BypassInsert Then
                        ' In detached-text mode the incoming value is first looked up in the item
                        ' list. ItemIndexOfText gives a negative index when the value is not
                        ' found.
                        If TextDetached Then
                            Dim Idx As Integer = ItemIndexOfText(Value)
                            Dim CBItem As ComboBoxItem = Nothing

                            If Idx >= 0 Then
                                SelectedIndex = Idx
                                ' With an escaped list, the text to place comes from the
                                ' ComboBoxItem at the same index, passed through DbStr, not from
                                ' Value itself.
                                If _usingEscapedList Then
                                    CBItem = CType(ItemsDataSourceInternal.Item(Idx), ComboBoxItem)

                                    ' These values will drive the Append functionality below
                                    Dim selStart As Integer = Me.SelectionStart
                                    ' Selection start and length are captured before any text
                                    ' changes, and together they pick one of the five placement
                                    ' cases below.
                                    Dim selLength As Integer = Me.SelectionLength
                                    ' Merging happens only when the setting is on and the trimmed
                                    ' text is not empty. Otherwise the item text replaces
                                    ' everything, at the Else branch further down.
                                    If CBool(NNMConfig.NNMConfigItem("AllowInsertAppendForPhysicalExams")) AndAlso Me.Text.Trim.Length > 0 Then

                                        ' When the caret is at the end of the trimmed text, the
                                        ' item is appended. For example, "pink" with the caret at
                                        ' 4 and item "warm" becomes "pink, warm". An empty item
                                        ' text adds nothing.
                                        If (selStart = Me.Text.Trim.Length) Then
                                            If DbStr(CBItem.Text) <> "" Then
                                                MyBase.AppendText(", " & DbStr(CBItem.Text))
                                            End If
                                        ElseIf selLength > 0 Then
                                            ' When the whole trimmed text is selected, Replace
                                            ' swaps every occurrence of the selected text for the
                                            ' item, so "pink" becomes "warm".
                                            If selLength = Me.Text.Trim.Length Then
                                                MyBase.Text = Me.Text.Replace(Me.SelectedText, DbStr(CBItem.Text))
                                            Else
                                                ' A partial selection starting at 0 is removed and
                                                ' the item is put in front, followed by ", ".
                                                ' Selecting "pink, " (0,6) in "pink, dry" leaves
                                                ' "dry", giving "warm, dry".
                                                If selStart = 0 Then
                                                    Dim remainText As String = Me.Text.Remove(selStart, selLength)
                                                    MyBase.Text = remainText.Insert(selStart, DbStr(CBItem.Text) & ", ")
                                                Else
                                                    ' A partial selection elsewhere is removed and ",
                                                    ' item" is inserted at its start. Selecting ", dry"
                                                    ' (4,5) in "pink, dry" leaves "pink", giving "pink,
                                                    ' warm".
                                                    Dim remainText As String = Me.Text.Remove(selStart, selLength)
                                                    MyBase.Text = remainText.Insert(selStart, ", " & DbStr(CBItem.Text))
                                                End If
                                            End If
                                        ElseIf selStart = 0 Then
                                            ' With no selection and the caret at 0, the item is
                                            ' prepended with a trailing separator, so "dry"
                                            ' becomes "warm, dry".
                                            If DbStr(CBItem.Text) <> "" Then
                                                MyBase.Text = Me.Text.Insert(selStart, DbStr(CBItem.Text) & ", ")
                                            End If
                                        Else
                                            If DbStr(CBItem.Text) <> "" Then
                                                ' With no selection and the caret inside the text,
                                                ' ", item" goes in at the caret. "pink dry" with the
                                                ' caret at 4 becomes "pink, warm dry".
                                                MyBase.Text = Me.Text.Insert(selStart, ", " & DbStr(CBItem.Text))
                                            End If
                                        End If

                                    Else
                                        ' With merging off or the box empty, the picked item
                                        ' simply becomes the whole text.
                                        MyBase.Text = DbStr(CBItem.Text)

                                    End If

                                    'Make sure that the text, after truncation, is not longer than the combobox max characters.   
                                    If Me.Text.Length > Me.MaxLength Then
                                        ' A merge can push the text past MaxLength. The user is
                                        ' warned, then only the first MaxLength characters are
                                        ' kept: with MaxLength 10, "pink, warm, dry" becomes
                                        ' "pink, warm".
                                        modMsgBox.MsgBox("You are attempting to enter text longer than the maximum character limit of " & Me.MaxLength & ". The text will be truncated to fit within this maximum length.", MsgBoxStyle.OkOnly, "Field Will Be Truncated")
                                        MyBase.Text = Me.Text.Substring(0, Me.MaxLength)
                                    End If
                                Else
                                    ' Without an escaped list, the value that was found in the
                                    ' list is assigned as given.
                                    MyBase.Text = Value
                                End If
                            Else
                                ' A value not in the list cannot stay selected in a DropDownList
                                ' box, so that box is cleared. Other styles take it through Value.
                                ' Both paths then write it into the base text.
                                If DropDownStyle = C1.Win.C1Input.DropDownStyle.DropDownList Then
                                    Clear()
                                Else
                                    ' if the translated value is not in the list, then set it..
                                    Me.Value = Value
                                End If
                                MyBase.Text = Value
                            End If

                        Else
                            ' Outside detached-text mode, assignment goes through the Value
                            ' property.
                            Me.Value = Value
                        End If

                    Else
                        ' In bypass mode the text is set directly; an empty value clears the text
                        ' and returns at once.
                        If Value = "" Then
                            MyBase.Text = ""
                            Return
                        End If
                        MyBase.Text = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' After the base opens the list, the C1ComboBox private fields _selectedIndex and
            ''' _selectedValue are reset through reflection to -1 and Nothing, and both change
            ''' events are raised. A later pick, even of the item already selected, is then a change
            ''' from no selection. This depends on those private field names existing: GetField
            ''' returns Nothing otherwise, and SetValue would then throw.
            ''' </summary>
            Public Overrides Sub OpenDropDown()
                MyBase.OpenDropDown()
                Dim selectedIdxFI As Reflection.FieldInfo = GetType(C1.Win.C1Input.C1ComboBox).GetField("_selectedIndex", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Dim selectedValFI As Reflection.FieldInfo = GetType(C1.Win.C1Input.C1ComboBox).GetField("_selectedValue", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

                selectedIdxFI.SetValue(Me, -1)
                selectedValFI.SetValue(Me, Nothing)
                OnSelectedIndexChanged()
                OnSelectedItemChanged()

            End Sub

            ''' <summary>
            ''' With the setting on, focus leaves the caret at the end with nothing selected. The
            ''' next pick then takes the append path instead of replacing a focus-selected whole
            ''' text.
            ''' </summary>
            Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
                MyBase.OnGotFocus(e)

                If CBool(NNMConfig.NNMConfigItem("AllowInsertAppendForPhysicalExams")) Then
                    'Prevent focus text selection
                    Me.SelectionStart = Me.Text.Length
                    Me.SelectionLength = 0
                End If

            End Sub
            ''' <summary>
            ''' The caret is moved back to the end after the list closes, so consecutive picks keep
            ''' appending.
            ''' </summary>
            Public Overrides Sub CloseDropDown(ByVal doPost As Boolean)
                MyBase.CloseDropDown(doPost)

                If CBool(NNMConfig.NNMConfigItem("AllowInsertAppendForPhysicalExams")) Then
                    'Prevent focus text selection
                    Me.SelectionStart = Me.Text.Length
                    Me.SelectionLength = 0
                End If

            End Sub

        End Class
#End Region

    End Class

End Namespace
