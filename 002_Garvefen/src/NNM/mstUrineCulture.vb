' Loads the urine cultures for one infant's current admission, ordered by drawn date and time.
' MakeEntry wraps each row as an mdlUrineCulture that shares this collection's data adapter.
Namespace NNM
Public Class mstUrineCulture : Inherits mstPTDataBase

	Public Sub New(Infant As NNMInfant)
		MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

		Dim Sql As New Text.StringBuilder
		Sql.AppendLine(" SELECT * ")
		Sql.AppendLine(" FROM UrineCulture")
		Sql.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
		Sql.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
		' The constructor reads ActiveAdmission directly, so the infant must have an active
		' admission.
		Sql.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
		Sql.AppendLine(" ORDER  BY DataDate + DataTime")
		Me.SelectQuery = Sql.ToString
	End Sub

	Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
		Return (New mdlUrineCulture(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr)))
	End Function

End Class
End Namespace
