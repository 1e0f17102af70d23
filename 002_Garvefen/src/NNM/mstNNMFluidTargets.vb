' Builds the query that loads one infant's fluid targets for the active admission and turns each
' returned row into a mdlNNMFluidTargets entry that shares this list's data adapter.
Imports Garvefen.ICLADO
Imports System.Text
Namespace NNM
	Public Class mstNNMFluidTargets
		Inherits mstPTDataBase
		Public Sub New(ByVal Infant As NNMInfant)
			MyBase.New(GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
			Dim sb As New StringBuilder
			sb.AppendLine(" SELECT * ")
			sb.AppendLine(" FROM FluidTargets ")
			sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
			sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
			sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
			' Adding the date and time columns sorts the rows by the moment they combine into.
			sb.AppendLine(" ORDER  BY DataDate + DataTime")
			SelectQuery = sb.ToString
		End Sub

		Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
			Dim Seed As New ModelDataSeed(Infant, DataAdapter, Dr)
			Return New mdlNNMFluidTargets(Seed)
		End Function

	End Class
End Namespace
