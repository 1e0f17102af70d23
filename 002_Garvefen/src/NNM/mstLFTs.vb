' Loads the LFT entries for one infant's active admission. The constructor's query filters by the
' infant's org, patient and admit ID and orders rows chronologically. MakeEntry wraps each row in
' an mdlLFT that shares the collection's data adapter.
Namespace NNM
Public Class mstLFTs
	Inherits mstPTDataBase

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim sbSQL As New System.Text.StringBuilder

        sbSQL.AppendLine(" SELECT * ")
        sbSQL.AppendLine(" FROM LFTs")
        sbSQL.AppendLine("                      WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
        sbSQL.AppendLine("                             AND PatientID = " & SQLInt(Me.Infant.PatientID))
        sbSQL.AppendLine("                             AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' Adding the date and time columns sorts rows by their combined timestamp.
        sbSQL.AppendLine(" ORDER  BY DataDate + DataTime")

        Me.SelectQuery = sbSQL.ToString
	End Sub

	Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
		Return New mdlLFT(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
	End Function

End Class
End Namespace
