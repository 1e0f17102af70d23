' Loads the general comment entries for one infant's active admission and wraps each row in an
' mdlGeneralComments model. The constructor builds the select query from the infant's OrgID,
' PatientID and active AdmitID, ordered by the combined date and time. MakeEntry passes each row
' to a new model together with the infant and this master's data adapter.
Imports System.Text
Namespace NNM
Public Class mstGeneralComments
    Inherits mstPTDataBase

#Region "Constructor"
    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        ' assign the sql select command we always use to fill this master
        Dim sbSQL As New StringBuilder
        sbSQL.AppendLine(" SELECT * ")
        sbSQL.AppendLine(" FROM GeneralComments")
        sbSQL.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        sbSQL.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        sbSQL.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        sbSQL.AppendLine(" ORDER  BY DataDate + DataTime")

        Me.SelectQuery = sbSQL.ToString

    End Sub
#End Region
#Region "Entry Builder"
    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlGeneralComments(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function

#End Region


End Class
End Namespace
