' Keeps the O2DeliveryModes table in one shared DataTable, filled on first read, and looks up rows
' by O2DeliveryModeID to return their descriptions. ReloadCodes empties the cache so the next
' lookup queries again.
Namespace Flowsheet
Public Class O2DeliveryModes
    Private Shared _dtO2DeliveryModes As DataTable = Nothing
    Public Shared Property dtO2DeliveryModes As DataTable
        Get
            ' The table is filled only when the cache is empty, so later reads reuse it until
            ' ReloadCodes or the setter changes it.
            If _dtO2DeliveryModes Is Nothing Then ICLADO.CreateAndFillDt("SELECT * FROM O2DeliveryModes", _dtO2DeliveryModes, ICLADO.CnGetTransaction)
            Return _dtO2DeliveryModes
        End Get
        Set(ByVal value As DataTable)
            _dtO2DeliveryModes = value
        End Set
    End Property
    Public Shared Sub ReloadCodes()
        _dtO2DeliveryModes = Nothing
    End Sub
    Public Shared Function GetDeliveryMode(ByVal deliveryMode As String) As DataRowView
        Dim dv As New DataView(dtO2DeliveryModes)
        ' If several rows match, only the first one is returned.
        dv.RowFilter = "O2DeliveryModeID = " & GenericADO.SQLStr(deliveryMode)
        If dv.Count > 0 Then Return dv.Item(0)
        Return Nothing

    End Function
    Public Shared Function GetDeliveryModeDescription(ByVal deliveryMode As String) As String
        Dim row As DataRowView = GetDeliveryMode(deliveryMode)
        If row IsNot Nothing Then
            Return GenericADO.DbStr(row("Description"))
        End If
        ' An unknown ID yields this text instead of Nothing, so callers can show it directly.
        Return "(NOT FOUND)"
    End Function
    Public Shared Function GetDeliveryModeDescriptionWithCode(ByVal deliveryMode As String) As String
        ' For an unknown ID "X", this returns "(NOT FOUND) (X)".
        Return GetDeliveryModeDescription(deliveryMode) & " (" & deliveryMode & ")"
    End Function
End Class
End Namespace
