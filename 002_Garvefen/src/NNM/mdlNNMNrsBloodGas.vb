' Loads and validates nurse blood gas entries for an infant's active admission. mstNNMNrsBloodGas
' builds a query for the unrevised NrsBloodGases rows matching the infant's org, patient and
' active admission, and MakeEntry wraps each row in an mdlNNMNrsBloodGas. Each entry starts with
' Revision 0 and Revised False and leaves those two columns out of auditing. Each entry checks its
' date and time against the present, birth and admission, and saves under the NrsBloodGasesID key.
Option Explicit On
Option Strict On
Option Infer Off

Imports Garvefen.CoreClassLibrary

Namespace NNM
Public Class mdlNNMNrsBloodGas
    Inherits mdlPTDataBase

    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        ' New entries start unrevised, which matches the revised = 0 filter the master query uses
        ' to load rows.
        FieldInt("Revision") = 0
        FieldBool("Revised") = False
    End Sub

    Public Overrides ReadOnly Property AuditExcludedColumns() As System.Collections.Generic.List(Of String)
        Get
            Return New List(Of String)(New String() {"Revision", "Revised"})
        End Get
    End Property

    Public Overrides Function Commit() As Boolean
        ' An entry with no changes counts as a successful commit without saving anything.
        If Not HasChanges Then Return True
        SetCommonValues()
        ' Note: NNMNrsBloodGas has a custom key field name
        Return CommitEntryWithManualID("NrsBloodGasesID")
    End Function

    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False

        ' Checks stop at the first failure, so at most one error is set per call.
        If Not Validate_FieldIsRequired("DataDate", "Weigh Date") Then Return False
        If Not Validate_FieldIsRequired("DataTime", "Weigh Time") Then Return False

        '-- Can't enter a date time in the future
        If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > SQLServerDateTime(Connection) Then
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If

        '-- Date Time must not be prior to the infant's birthdate / time.
        If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
            Return False
        End If

        ' The revised column is part of the combination that must be unique, along with the org,
        ' patient, admission, date and time.
        If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", "OrgID", "PatientID", "AdmitID", "revised", "DataDate", "DataTime") Then Return False

        ' Only new entries or interface mode are held to the admit time, so editing an older entry
        ' skips this check.
        If IsNewAndUncommited OrElse IsInterfaceMode Then
            If DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Infant.ActiveAdmission.AdmitDateTime.Value Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & Infant.ActiveAdmission.AdmitDateTime.Value.ToStrISODateTimeFmt & ".", "DataDate")
                Return False
            End If
        End If

        Return True

    End Function
End Class

Public Class mstNNMNrsBloodGas
    Inherits mstPTDataBase

    Public Sub New(ByVal Infant As NNMInfant)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant)

        Dim sqlSB As New System.Text.StringBuilder
        sqlSB.AppendLine(" SELECT * ")
        sqlSB.AppendLine(" FROM NrsBloodGases ")
        sqlSB.AppendLine(" WHERE  OrgID = " & SQLStr(Me.Infant.OrgID))
        sqlSB.AppendLine("        AND PatientID = " & SQLInt(Me.Infant.PatientID))
        sqlSB.AppendLine("        AND AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID))
        sqlSB.AppendLine("        AND revised = 0 ")
        ' Adding the date and time columns sorts rows by their combined date and time.
        sqlSB.AppendLine(" ORDER  BY DataDate + DataTime")

        Me.SelectQuery = sqlSB.ToString
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As System.Data.DataRow) As mdlBase
        ' Every entry shares this master's Infant and DataAdapter.
        Return New mdlNNMNrsBloodGas(New ModelDataSeed(Me.Infant, Me.DataAdapter, Dr))
    End Function

End Class

End Namespace
