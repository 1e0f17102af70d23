' Model for one patient note line: before commit, a new row is stamped with the infant's
' organization, patient and active admission, plus who updated it and when.
Imports System.Data.Common

Namespace NNM
Public Class mdlPatientNoteLines
    Inherits mdlPTDataBase

    Sub New(ByVal Infant As NNMInfant, ByVal Da As DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant, Da, Dr)
        PreventAuditing = True
    End Sub

    Public Overrides Function Commit() As Boolean
        If Not HasChanges Then Return True
        SetCommonValues()
        Return CommitEntryWithManualID("PatientNoteLineID")
    End Function

    Protected Overrides Sub SetCommonValues()
        ' Rows that are already saved keep their stored values; UpdatedBy and UpdatedOn are set
        ' only while UpdatedOn is still empty, using the database server's clock.
        If Not IsNewAndUncommited Then Return
        If FieldExists("OrgID") Then Me("OrgID") = Infant.OrgID
        If FieldExists("PatientID") Then Me("PatientID") = Infant.PatientID
        If FieldExists("AdmitID") Then Me("AdmitID") = Infant.ActiveAdmission.AdmitID
        If FieldIsNullOrEmpty("UpdatedOn") Then
            Me("UpdatedBy") = UserID
            Me("UpdatedOn") = SQLServerDateTime(Connection)
        End If

    End Sub

End Class
End Namespace
