' Model for one patient note, not audited; Commit skips unchanged rows, fills common values
' through the base SetCommonValues and saves with PatientNoteID as the key column.
Imports System.Data.Common

Namespace NNM
Public Class mdlPatientNotes
    Inherits mdlPTDataBase

    Sub New(ByVal Infant As NNMInfant, ByVal Da As DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant, Da, Dr)
        PreventAuditing = True
    End Sub

    Public Overrides Function Commit() As Boolean
        If Not HasChanges Then Return True
        SetCommonValues()
        Return CommitEntryWithManualID("PatientNoteID")
    End Function

End Class

End Namespace
