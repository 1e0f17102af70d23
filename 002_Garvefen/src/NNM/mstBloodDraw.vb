' Loads the blood-draw rows of one infant's active admission and wraps each one as an
' mdlBloodDraw. The constructor builds the select query, and MakeEntry turns each fetched row into
' a model that shares this list's data adapter.
Imports System.Text

Namespace NNM
Public Class mstBloodDraw
  Inherits mstPTDataBase

  Public Sub New(ByVal Infant As NNMInfant)
    MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
    Dim Sql As StringBuilder = New StringBuilder
    Sql.AppendLine(" SELECT * ")
    Sql.AppendLine(" FROM BloodDraw")
    Sql.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
    Sql.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
    Sql.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
    ' Sorting on DataDate + DataTime orders the rows by the combined draw moment.
    Sql.AppendLine(" ORDER  BY DataDate + DataTime")

    SelectQuery = Sql.ToString
  End Sub

  Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
    Return New mdlBloodDraw(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
  End Function

End Class
End Namespace
