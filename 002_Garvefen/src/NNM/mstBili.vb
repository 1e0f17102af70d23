Namespace NNM
''' <summary>
''' A class to load a list of bilirubin entries
''' </summary>
Public Class mstBili : Inherits mstPTDataBase
    ''' <summary>
    ''' Construct a mastr for a given infant and its active admission
    ''' </summary>
    ''' <param name="Infant">The infant in question</param>
    Public Sub New(ByVal Infant As NNMInfant)
        ' The list is opened for the current user's medical staff ID.
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim strSQL As New System.Text.StringBuilder
        strSQL.AppendLine(" SELECT * ")
        strSQL.AppendLine(" FROM Bili")
        strSQL.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        strSQL.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        ' Only the active admission's readings load; the patient's other admissions are excluded.
        strSQL.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' Date and time are separate columns, so sorting by their sum keeps same-day readings in
        ' time order.
        strSQL.AppendLine(" ORDER  BY DataDate + DataTime")
        Me.SelectQuery = strSQL.ToString
    End Sub

    ''' <summary>
    ''' Make a bili if a record
    ''' </summary>
    ''' <param name="Dr">The row</param>
    ''' <returns>A bili</returns>
    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlBili(
                 New ModelDataSeed(Infant, DataAdapter, Dr))
    End Function
End Class
End Namespace
