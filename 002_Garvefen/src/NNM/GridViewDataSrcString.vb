' Builds a fixed code list from a "|"-separated string in which each entry is a description,
' optionally followed by "^" and a code. Example: "Yes^Y|No^N|Other" gives Y/Yes, N/No and
' Other/Other with SortOrder 0, 1 and 2, all active.
Namespace NNM
Public Class GridViewDataSrcString
	Implements IGridViewDataSrc

	Private _dt As System.Data.DataTable

	Sub New(ByVal List As String)

		_dt = New System.Data.DataTable
		_dt.Columns.Add("CodeID", GetType(String))
		_dt.Columns.Add("Description", GetType(String))
		_dt.Columns.Add("Active", GetType(Boolean))
		_dt.Columns.Add("SortOrder", GetType(Integer))

		Dim Values() As String = List.Split("|")

		For i As Integer = 0 To UBound(Values)

			Dim Row As System.Data.DataRow = _dt.NewRow
			Dim Codes() As String = Values(i).Split("^")

			Row("Description") = Codes(0)
			' An entry without "^" uses its text as both code and description; any text after a
			' second "^" is ignored.
			If UBound(Codes) < 1 Then
				Row("CodeID") = Codes(0)
			Else
				Row("CodeID") = Codes(1)
			End If
			Row("Active") = True
			Row("SortOrder") = i
			_dt.Rows.Add(Row)

		Next

	End Sub

	'get datatable with CodeID, Description, Active and SortOrder columns
	Public Function GetDataTable() As System.Data.DataTable Implements IGridViewDataSrc.GetDataTable

		Return _dt

	End Function

End Class
End Namespace
