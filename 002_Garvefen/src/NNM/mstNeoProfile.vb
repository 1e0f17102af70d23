' Loads the NeoProfile rows for the infant's organization, patient and active admission, and wraps
' each row as an mdlNeoProfile that shares this list's data adapter.
Namespace NNM
Public Class mstNeoProfile : Inherits mstPTDataBase

  Public Sub New(ByVal Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
    Dim sb As New System.Text.StringBuilder
    sb.AppendLine(" SELECT * ")
    sb.AppendLine(" FROM NeoProfile")
    sb.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
    sb.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
    sb.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    ' Sorting on DataDate + DataTime orders entries by their combined date and time.
    sb.AppendLine(" ORDER  BY DataDate + DataTime")
    Me.SelectQuery = sb.ToString
  End Sub
  
  '//---------------------------------------------------------------------
  Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
    Return New mdlNeoProfile(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
  End Function

End Class
End Namespace
