Option Strict Off
Option Explicit On
Namespace Flowsheet
''' <summary>
''' Caches the RTRelationships table, loaded on first read and kept until ReloadCodes.
''' </summary>
Public Class RTRelationships

    ''' <summary>
    ''' Backing store for the RT Relationships Table
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _RTRelationshipsTable As DataTable = Nothing

    Private Shared Property RTRelationshipsTable() As DataTable
        Get
            If _RTRelationshipsTable Is Nothing Then
                CreateAndFillDt("SELECT * FROM RTRelationships", _RTRelationshipsTable, CnGetTransaction)
            End If
            Return _RTRelationshipsTable
        End Get
        Set(ByVal Value As DataTable)
            _RTRelationshipsTable = Value
        End Set
    End Property

    Public Shared Sub ReloadCodes()
        _RTRelationshipsTable = Nothing
    End Sub

    ''' <summary>
    ''' Returns the rows for one delivery mode in SortOrder.
    ''' </summary>
    Public Shared Function GetFieldsForDeliveryModeAsDataView(ByVal deliveryMode As String) As DataView
        Dim myDV As New DataView(RTRelationshipsTable)
        myDV.RowFilter = "DeliveryMode = " & SQLStr(deliveryMode)
        myDV.Sort = "SortOrder"
        Return myDV
    End Function


    ''' <summary>
    ''' Function to get the active history of the RT Relationship record for a specific delivery type and field name
    ''' </summary>
    ''' <param name="deliveryMode"></param>
    ''' <param name="fieldName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetActiveHistoryForField(ByVal deliveryMode As String, ByVal fieldName As String) As String
        ' "INVALID" is returned when no row matches the mode and column, and callers must test for
        ' it. If several rows match, the first is used.
        Dim myDV As New DataView(RTRelationshipsTable)
        myDV.RowFilter = ("DeliveryMode = " & SQLStr(deliveryMode)) + (" AND ColumnName = " & SQLStr(fieldName))
        If myDV.Count = 0 Then
            Return "INVALID"
        Else
            Return DbStr(myDV.Item(0)("ActiveDateHistory"))
        End If
    End Function

End Class
End Namespace
