' Loads one infant's head ultrasound rows for the active admission, ordered by exam date and time,
' and wraps each row as an mdlHeadUltrasound entry.
Namespace NNM
Public Class mstHeadUltrasound : Inherits mstPTDataBase


    Public Sub New(Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim SB As New System.Text.StringBuilder

        SB.AppendLine(" SELECT * ")
        SB.AppendLine(" FROM HeadUltrasound")
        SB.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID))
        SB.AppendLine("        AND PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID))
        SB.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        ' The sort uses DataDate plus DataTime, the same pair the entry's uniqueness check uses.
        SB.AppendLine(" ORDER  BY DataDate + DataTime")
        Me.SelectQuery = SB.ToString

    End Sub

    '----- MakeEntry
    Protected Overrides Function MakeEntry(Dr As System.Data.DataRow) As mdlBase
        ' Each entry gets this collection's infant and data adapter along with its row.
        Return New mdlHeadUltrasound(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function

End Class
End Namespace
