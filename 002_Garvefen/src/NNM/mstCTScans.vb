' Loads every CT scan row for the infant's active admission, ordered by exam date plus time, and
' wraps each row as an mdlCTScan entry.
Namespace NNM
Partial Public Class mstCTScans
    Inherits mstPTDataBase

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        Dim sb As New Text.StringBuilder
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM CTScans")
        sb.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        sb.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        sb.AppendLine(" ORDER  BY DataDate + DataTime")
        SelectQuery = sb.ToString
    End Sub

    ''' <summary>
    ''' Each entry is built from its row together with the collection's Infant and DataAdapter.
    ''' </summary>
    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        Return New mdlCTScan(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function
End Class
End Namespace
