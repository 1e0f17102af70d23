' Loads a code table once at construction and serves it as a grid data source. The query renames
' the given code and description columns to CodeID and Description and reads Active. SortOrder
' then numbers rows in query order from 0. GetDataTable returns that same table on every call.
Namespace NNM
Public Class GridViewDataSrcDB
    Implements IGridViewDataSrc

    Private _dt As System.Data.DataTable

    Sub New(ByVal TableName As String, ByVal CodeIDColumnName As String, ByVal DescriptionColumnName As String)
        ' Passing Nothing as Sort adds no ORDER BY, because Nothing compares equal to "" in VB.
        Me.New(TableName, CodeIDColumnName, DescriptionColumnName, Nothing)
    End Sub

    Sub New(ByVal TableName As String, ByVal CodeIDColumnName As String, ByVal DescriptionColumnName As String, ByVal Sort As String)

        ICLADO.CreateAndFillDt("SELECT " & CodeIDColumnName & " as [CodeID], " & DescriptionColumnName & " as [Description], Active FROM " & TableName & IfStr(Sort <> "", " Order By " & Sort), _dt)
        _dt.Columns.Add("SortOrder", GetType(Integer))
        For i As Integer = 0 To _dt.Rows.Count - 1
            _dt.Rows(i)("SortOrder") = i
        Next

    End Sub

    'get datatable with Active, CodeID, Description and SortOrder columns
    Public Function GetDataTable() As System.Data.DataTable Implements IGridViewDataSrc.GetDataTable

        Return _dt

    End Function

End Class
End Namespace
