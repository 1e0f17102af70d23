Option Strict Off
Option Explicit On
Namespace Flowsheet
''' <summary>
''' Caches the O2Relationships table, loaded on first read and kept until ReloadCodes.
''' </summary>
Public Class O2Relationships

    ''' <summary>
    ''' Backing store for the O2 Relationships table
    ''' </summary>
    ''' <remarks></remarks>
    Private Shared _dtO2Relationships As DataTable = Nothing

    Private Shared Property dtO2Relationships() As DataTable
        Get
            If _dtO2Relationships Is Nothing Then
                CreateAndFillDt("SELECT * FROM O2Relationships", _dtO2Relationships, CnGetTransaction)
            End If
            Return _dtO2Relationships
        End Get
        Set(ByVal Value As DataTable)
            _dtO2Relationships = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the O2 columns whose dependent columns are static
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks> For FSRR this should return : 
    '''  VENTTYPE, INTUBATED, INTUBATEDREASON, O2PERCENT, DELIVERYMODE </remarks>
    Public Shared ReadOnly Property StaticO2Columns() As String()
        Get
            'This is the list of fields that have "fixed" (unchangable)dependent columns.
            '  For example, O2PERCENT has no other dependent columns - it will always have only this one column. 
            '     INTUBATED, on the other hand is allowed to have either a single column OR the three INTUBATEDXX columns - so it is not static.
            Return New String() {"o2percent", _
                                 "deliverymode", "venttype", _
                                 "intubated", "intubatedreason"}
        End Get
    End Property

    ''' <summary>
    ''' Only drops the cached table. The next read refills it from the database.
    ''' </summary>
    Public Shared Sub ReloadCodes()
        _dtO2Relationships = Nothing
    End Sub

    ''' <summary>
    ''' Public function to get an O2 Relationship dataview for a specific delivery type, sorted by the sort order 
    ''' </summary>
    ''' <param name="deliveryMode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFieldsForDeliveryModeAsDataView(ByVal deliveryMode As String) As DataView
        ' Returns the rows for one delivery mode in SortOrder.
        Dim myDV As New DataView(dtO2Relationships)
        myDV.RowFilter = "DeliveryMode = " & SQLStr(deliveryMode)
        myDV.Sort = "SortOrder"
        Return myDV
    End Function

    ''' <summary>
    ''' Public function to get the active history for a specific delivery type and field name
    ''' </summary>
    ''' <param name="deliveryMode"></param>
    ''' <param name="fieldName"></param>
    ''' <returns></returns>
    ''' <remarks>Should only ever return one record</remarks>
    Public Shared Function GetActiveHistoryForField(ByVal deliveryMode As String, ByVal fieldName As String) As String
        ' "INVALID" is returned when no row matches the mode and column, so callers must test for
        ' that string before using the result as history. If several rows match, the first one is
        ' used.
        Dim myDV As New DataView(dtO2Relationships)
        myDV.RowFilter = ("DeliveryMode = " & SQLStr(deliveryMode)) + (" AND ColumnName = " & SQLStr(fieldName))
        If myDV.Count = 0 Then
            Return "INVALID"
        Else
            Return DbStr(myDV.Item(0)("ActiveDateHistory"))
        End If
    End Function

End Class
End Namespace
