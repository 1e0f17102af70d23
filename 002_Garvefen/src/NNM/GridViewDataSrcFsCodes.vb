' Serves flowsheet codes of one code type as a grid data source, renaming their ID, description
' and sequence columns to CodeID, Description and SortOrder. Each GetDataTable call builds a new
' table through ToTable.
Namespace NNM
Public Class GridViewDataSrcFsCodes
	Implements IGridViewDataSrc

	Private _codeType As String

	Sub New(ByVal CodeType As String)

		_codeType = CodeType

	End Sub

	'get datatable with CodeID, Description, Active and SortOrder columns
	Public Function GetDataTable() As System.Data.DataTable Implements IGridViewDataSrc.GetDataTable

		Dim Dt As System.Data.DataTable = Flowsheet.NursingFlowsheetCodes.GetFlowsheetCodes(_codeType, True).ToTable()

		Dt.Columns("NursingFlowSheetCodeID").ColumnName = "CodeID"
		Dt.Columns("CodeDescription").ColumnName = "Description"
		Dt.Columns("SortSequence").ColumnName = "SortOrder"

		Return Dt

	End Function

End Class
End Namespace
