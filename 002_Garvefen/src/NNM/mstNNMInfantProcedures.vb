' Builds the list of infant procedures for one infant's active admission and turns each row into
' an mdlNNMInfantProcedure. The query text is built once in the constructor from the infant's
' keys. MakeEntry wraps each row, sharing the list's adapter and the infant.
Namespace NNM
''' <summary> mst for Infant Treatment </summary>
Public Class mstNNMInfantProcedures
    Inherits mstPTDataBase

    Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, DirectCast(Infant, IInfant))
        Dim sb As New Text.StringBuilder
        sb.AppendLine(" SELECT * ")
        sb.AppendLine(" FROM ListInfantProceduresWorking")
        ' Organization, patient and active admission together limit the list to the current stay.
        sb.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        sb.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        sb.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' Adding the start date and start time yields chronological order.
        sb.AppendLine(" ORDER  BY DateStarted + TimeStarted")
        SelectQuery = sb.ToString
    End Sub


    Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
        ' Each seed carries the infant, this list's DataAdapter and the row itself.
        Return New mdlNNMInfantProcedure(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr), CType(Me.Infant, NNMInfant))
    End Function

End Class
End Namespace
