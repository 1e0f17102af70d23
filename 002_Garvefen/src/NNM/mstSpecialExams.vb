' Builds the query that lists special lab/exam rows for one infant's active admission and turns
' each returned row into an mdlSpecialExam. The constructor only stores SelectQuery, filtered by
' org, patient and admit IDs; MakeEntry wraps each DataRow, with the infant and the shared
' DataAdapter, in a seed.
Imports System.Text

Namespace NNM


Public Class mstSpecialExams
    Inherits mstPTDataBase
    'builds a list of all specialexam for this infant and admit

    Public Sub New(ByVal Infant As NNMInfant)

        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim SQL As New StringBuilder

        SQL.AppendLine(" SELECT * ")
        SQL.AppendLine(" FROM SpecialExam")
        SQL.AppendLine(" WHERE  OrgID = " & GenericADO.SQLStr(MyBase.Infant.OrgID))
        SQL.AppendLine("        AND PatientID = " & GenericADO.SQLInt(MyBase.Infant.PatientID))
        SQL.AppendLine("        AND AdmitID = " & GenericADO.SQLInt(MyBase.Infant.ActiveAdmission.AdmitID))
        ' Sorting on date plus time puts the entries in chronological order, even when several
        ' fall on the same day.
        SQL.AppendLine(" ORDER  BY DataDate + DataTime")

        Me.SelectQuery = SQL.ToString()

    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase

        Return New mdlSpecialExam(New ModelDataSeed(Me.Infant, DataAdapter, Dr))

    End Function



End Class


End Namespace
