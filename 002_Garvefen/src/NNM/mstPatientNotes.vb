Namespace NNM

''' <summary>
''' Holds one infant's notes for a single date, building note entries from rows through MakeEntry.
''' </summary>
Public Class mstPatientNotes
    Inherits mstPTDataBase

    Public Sub New(ByVal Infant As NNMInfant, ByVal noteDate As Date)
        ' NNMGlobals.CurrentUser must already be set, because its medical staff ID is passed to
        ' the base.
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)
        ' Notes for one patient on one date, selected by NoteDate and PatientID.
        SelectQuery = "SELECT * FROM PatientNotes WHERE NoteDate = " & SQLDate(noteDate, True) & " AND PatientID = " & Infant.PatientID
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        ' Infant is cast back to NNMInfant, and each entry is given this list's DataAdapter.
        Return New mdlPatientNotes(CType(Infant, NNMInfant), DataAdapter, Dr)
    End Function

End Class

End Namespace
