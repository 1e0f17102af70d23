' Validates an LFT entry before commit, on top of the base checks. Checks run in order and stop at
' the first failure: base validation, required date and time, no date-time in the future, no
' date-time before the active admission's admit time for new or interface entries, and one entry
' per date-time within the admission.
Imports System.Linq.Enumerable

Namespace NNM
Public Class mdlLFT
	Inherits mdlPTDataBase

    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If Not MyBase.ValidateEntryForCommit Then Return False

        If Not Validate_FieldIsRequired("DataDate", "Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Time") Then Return False
        ' Compares against the database server's clock rather than the local one.
        If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Me.Connection) Then
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If
        ' Committed entries edited outside interface mode skip the admit-time check.
        If IsNewAndUncommited OrElse IsInterfaceMode Then
            If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime.Value Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " _
                         & ToStrISODateTimeFmt(Me.Infant.ActiveAdmission.AdmitDateTime.Value) & ".", "DataDate")
                Return False
            End If
        End If

        If Not Validate_FieldsAreUnique("An LFT entry already exists for this date and time.", _
            "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime") Then
            Return False
        End If

        Return True
    End Function

End Class
End Namespace
