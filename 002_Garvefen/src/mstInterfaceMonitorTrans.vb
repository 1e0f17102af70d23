''' <summary>
''' Runs the SQL given to its constructor through Fill at once, and its MakeEntry wraps a row in an
''' mdlInterfaceMonitorTrans that shares this list's DataAdapter.
''' </summary>
Public Class mstInterfaceMonitorTrans : Inherits mstBase
    Public Sub New(ByVal sql As String)
        MyBase.New(ICLADO.GetConnection, CurrentApplication, Garvefen.NNM.NNMGlobals.CurrentUser.MedicalStaffID)
        SelectQuery = sql
        Fill()
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlInterfaceMonitorTrans(Dr, DataAdapter)
    End Function
End Class
