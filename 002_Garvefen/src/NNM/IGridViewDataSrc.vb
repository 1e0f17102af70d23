' Lets a grid view ask any implementer for its rows as a DataTable.
Imports System.Data

Namespace NNM
Public Interface IGridViewDataSrc

	Function GetDataTable() As DataTable

End Interface
End Namespace
