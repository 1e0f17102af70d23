Imports System.Runtime.InteropServices
<ComVisible(False)> Public Class ConfigCollectionBase
	Inherits CollectionBase

	'original qualities
	Protected m_Original As IList
	''' <summary>
	''' Each index in this list matches the same index in the current List, which is why Move
	''' reorders both lists together.
	''' </summary>
	Protected Friend ReadOnly Property OriginalItems() As IList
		Get
			Return m_Original
		End Get
	End Property
	Public Sub New()
		m_Original = New List(Of Object)
	End Sub
	'Declaration
	Protected Friend Overridable Overloads Sub Add()
		'needs to be overriden in subclasses
	End Sub
	''' <summary>
	''' Appending goes through Insert at the end position, so a subclass that overrides Insert also
	''' handles every Add.
	''' </summary>
	Public Overridable Overloads Sub Add(Obj As Object)
		Insert(List.Count, Obj)
	End Sub

	Public Overridable Overloads Sub Insert(Index As Integer, Obj As Object)
		List.Insert(Index, Obj)
	End Sub

	''' <summary>
	''' An index that is out of range is ignored without any error.
	''' </summary>
	Public Overridable Sub Delete(Index As Integer)
		If Index >= 0 And Index < List.Count Then List.RemoveAt(Index)
	End Sub
	''' <summary>
	''' If the object is not in the list, IndexOf returns -1, and Delete then does nothing.
	''' </summary>
	Public Overridable Overloads Sub Remove(Obj As Object)
		Delete(List.IndexOf(Obj))
	End Sub

	''' <summary>
	''' The item is removed before it is reinserted, so Target counts positions after the removal:
	''' Move(0, 2) on [A, B, C] gives [B, C, A]. The same move is applied to m_Original so both
	''' lists stay aligned, which requires m_Original to hold an entry at Source.
	''' </summary>
	Protected Friend Sub Move(ByVal Source As Integer, ByVal Target As Integer)
		'current
		Dim temp As Object = List(Source)
		List.RemoveAt(Source)
		List.Insert(Target, temp)
		'original
		temp = m_Original(Source)
		m_Original.RemoveAt(Source)
		m_Original.Insert(Target, temp)
	End Sub

	''' <summary>
	''' This returns the collection's live inner list, so any change made through it changes the
	''' collection itself.
	''' </summary>
	Friend Overridable ReadOnly Property Items() As IList
		Get
			Return List
		End Get
	End Property

	Default Protected Friend Overridable Property FieldValue(Index As Integer, FieldName As String) As String
		Get
			Return ""
		End Get
		Set(value As String)
			value = ""
		End Set
	End Property

	Protected Friend Overridable Function Serialize(Index As Integer) As String
		Return ""
	End Function

	Protected Friend Overridable Sub Deserialize(CfgStr As String)
		'needs to be overriden in subclasses
	End Sub


	''' <summary>
	''' A value is written only when it differs from its default. GetConfigStr returns the default
	''' for a missing name, so values left out still read back correctly.
	''' </summary>
	Protected Friend Shared Sub PutConfig(ByRef CfgStr As Text.StringBuilder, TName As String, TValue As String, DValue As String)
		If TValue <> DValue Then
			If CfgStr.Length > 0 Then cfgStr.Append("|")
			cfgStr.Append(TName)
			cfgStr.Append("=")
			cfgStr.Append(TValue)
		End If
	End Sub

	''' <summary>
	''' Checking the start of the string and then searching for "|name=" keeps a name from matching
	''' the end of a longer name. For example, "a=1|b=2" with name "b" gives Pos1 = 3 + 1 + 2 = 6,
	''' which yields "2".
	''' </summary>
	Protected Friend Shared Sub GetConfigStr(CfgStr As String, TName As String, ByRef TValue As String, DValue As String)
		TValue = DValue
		Dim Pos1, Pos2 As Integer
		If CfgStr.StartsWith(TName & "=", StringComparison.Ordinal) Then
			Pos1 = 0
		Else
			Pos1 = CfgStr.IndexOf("|" & TName & "=", StringComparison.Ordinal)
			If Pos1 >= 0 Then Pos1 += 1
		End If
		If Pos1 >= 0 Then
			Pos1 += TName.Length + 1
			Pos2 = CfgStr.IndexOf("|", Pos1)
			Dim tstr As String
			If Pos2 >= 0 Then
				tstr = CfgStr.Substring(Pos1, Pos2 - Pos1)
			Else
				tstr = CfgStr.Substring(Pos1)
			End If
			TValue = tstr
		End If
	End Sub

	''' <summary>
	''' If the text does not parse, TValue keeps the value it had before the call, not the default.
	''' </summary>
	Public Shared Sub GetConfigInt(CfgStr As String, TName As String, ByRef TValue As Integer, DValue As Integer)
		Dim tstr As String = ""
		GetConfigStr(CfgStr, TName, tstr, DValue.ToString)
		Try
			TValue = CInt(tstr)
		Catch
		End Try
	End Sub

	Public Shared Sub GetConfigReal(CfgStr As String, TName As String, ByRef TValue As Single, DValue As Single)
		Dim tstr As String = ""
		GetConfigStr(CfgStr, TName, tstr, DValue.ToString)
		Try
			TValue = CSng(tstr)
		Catch
		End Try
	End Sub
	Public Shared Sub GetConfigBool(CfgStr As String, TName As String, ByRef TValue As Boolean, DValue As Boolean)
		Dim tstr As String = ""
		GetConfigStr(CfgStr, TName, tstr, DValue.ToString)
		Try
			TValue = CBool(tstr)
		Catch
		End Try
	End Sub

	''' <summary>
	''' Two collections are equal only if they have the same runtime type, the same count and items
	''' that are Equals at each index.
	''' </summary>
	Public Function InnerCompare(ByRef Twin As ConfigCollectionBase) As Boolean
		If Me.GetType Is Twin.GetType Then
			If List.Count <> Twin.List.Count Then Return False
			For n As Integer = 0 To List.Count - 1
				If Not List(n).Equals(Twin.List(n)) Then
					Return False
				End If
			Next
			Return True
		End If
		Return False
	End Function

End Class
