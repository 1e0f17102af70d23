' Loads every NNMTemplateTest row for the infant's org, patient and active admission, ordered by
' date plus time, and MakeEntry wraps each row as an mdlNNMTemplate.
Namespace NNM

Public Class mstNNMtemplate
  Inherits mstPTDataBase

  Public Sub New(ByVal Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

    Dim q As New Text.StringBuilder
    q.AppendLine(" SELECT * ")
    q.AppendLine(" FROM NNMTemplateTest ")
    q.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
    q.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
    ' This reads ActiveAdmission.AdmitID, so the infant must have an active admission when this is
    ' built.
    q.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    q.AppendLine(" ORDER  BY DataDate + DataTime")

    SelectQuery = q.ToString

  End Sub

  Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
    Return New mdlNNMTemplate(New ModelDataSeed(Me.Infant, DataAdapter, Dr))
  End Function

End Class

End Namespace
