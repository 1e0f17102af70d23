' Loads the lines of one patient note within the infant's organization, ordered by ProblemNumber;
' MakeEntry wraps each row as mdlPatientNoteLines sharing this collection's adapter and infant.
Namespace NNM
Public Class mstPatientNoteLines
    Inherits mstPTDataBase

    Sub New(ByVal Infant As NNMInfant, ByVal PatientNoteID As Integer)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        SelectQuery = "SELECT * from PatientNoteLines" _
                        & " WHERE OrgID = " & SQLStr(Infant.OrgID) _
                        & " AND PatientNoteID = " & PatientNoteID _
                        & " ORDER BY ProblemNumber"
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        Return New mdlPatientNoteLines(CType(Infant, NNMInfant), DataAdapter, Dr)
    End Function

End Class

End Namespace
