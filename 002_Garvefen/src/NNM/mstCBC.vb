' Loads the infant's entries for the active admission in time order and wraps each row in an
' mdlCBC.
Namespace NNM

Public Class mstCBC : Inherits mstPTDataBase
    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Public Sub New(ByVal Infant As NNMInfant)
        ' The base constructor must run first, because the query below reads Me.Infant.
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, CType(Infant, IInfant))

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM CBC")
        sb.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        sb.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' Adding the date and time columns sorts the rows by their combined moment.
        sb.AppendLine(" ORDER  BY DataDate + DataTime")
        SelectQuery = sb.ToString
    End Sub
    ''~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
    Protected Overrides Function MakeEntry(Dr As DataRow) As mdlBase
        ' Each entry is given the shared data adapter, along with its own row.
        Return New mdlCBC(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function
End Class

End Namespace
