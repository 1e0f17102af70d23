' Lists the tracheal aspirate cultures for an infant's active admission in chronological order.
' Each row is wrapped as a culture entry that shares this list's data adapter.
Namespace NNM
Public Class mstTrachCulture
  Inherits mstPTDataBase

  Public Sub New(Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, CurrentUser.MedicalStaffID, Infant)
    Dim sb As New Text.StringBuilder
    sb.AppendLine(" SELECT * ")
    sb.AppendLine(" FROM TrachealAspirateCulture")
    sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
    sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
    ' Only cultures from the infant's active admission are selected, so ActiveAdmission must be
    ' set.
    sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    ' Adding DataTime to DataDate orders the entries by their full drawn date and time.
    sb.AppendLine(" ORDER  BY DataDate + DataTime")
    SelectQuery = sb.ToString()
  End Sub

  Protected Overloads Overrides Function MakeEntry(Dr As System.Data.DataRow) As Garvefen.mdlBase
    MakeEntry = New mdlTrachCulture(New ModelDataSeed(Infant, DataAdapter, Dr))
  End Function

End Class
End Namespace
