Imports Garvefen.Flowsheet

''' <summary>
''' The flowsheet grid column extensions, kept apart from modExtensions so the core extensions
''' build without the grid.
''' </summary>
Public Module modFlowsheetExtensions

#Region "C1 Components Flowsheet Extensions"

    <Runtime.CompilerServices.Extension()> _
    Public Function Definition(col As C1.Win.C1TrueDBGrid.C1DataColumn) As mdlGridColumnDefinition
        ' The column Tag must hold an mdlGridColumnDefinition. An empty Tag returns Nothing;
        ' any other type throws InvalidCastException.
        Return DirectCast(col.Tag, mdlGridColumnDefinition)
    End Function

    <Runtime.CompilerServices.Extension()> _
    Public Function Definition(col As C1.Win.C1TrueDBGrid.C1DisplayColumn) As mdlGridColumnDefinition
        ' Display columns carry no definition of their own, so it is read from the underlying
        ' data column.
        Return DirectCast(col.DataColumn.Tag, mdlGridColumnDefinition)
    End Function

#End Region
End Module
