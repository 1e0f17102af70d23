' Setup model for general procedure codes stored in the ProductionCodesGeneral table, built on a
' ModelDataSeed that is either loaded by code or newly created. New entries start deletable and
' get the next sort position. Commit validation requires a code and a description, rejects codes
' beginning with "frm", and rejects duplicates and clashes with special lab/exam IDs. Delete
' validation refuses system entries and codes still referenced by procedure codes, task reminder
' rules or reminders. Depending on the GarvefenLabs setting, linked lab names either block the
' delete or are removed.
Namespace NNM

    Public Class mdlNNMProcedureCodesGeneral
        Inherits mdlSetupBase

#Region "Subs"

        ''' <summary>
        ''' Code is passed through SQLStr before being concatenated into the filter text.
        ''' </summary>
        Public Shared Function GetProcedure(Code As String) As mdlNNMProcedureCodesGeneral
            Return New mdlNNMProcedureCodesGeneral(
                ModelDataSeed.GetEntrySeed("ProductionCodesGeneral", "Code = " & SQLStr(Code)))
        End Function

        Public Shared Function CreateProcedure() As mdlNNMProcedureCodesGeneral
            Return New mdlNNMProcedureCodesGeneral(ModelDataSeed.CreateEntrySeed("ProductionCodesGeneral"))
        End Function

        ''' <summary>
        ''' The constructor is private, so instances come only from GetProcedure or CreateProcedure.
        ''' </summary>
        Private Sub New(DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        Protected Overrides Sub SetDefaultValues()
            MyBase.SetDefaultValues()

            FieldBool("DeleteNotAllowed") = False
        End Sub

        Protected Overrides Sub SetCommonValues()
            MyBase.SetCommonValues()

            If IsNewAndUncommited Then
                ' Runs only while the entry is new and uncommitted, so editing an existing entry
                ' keeps its position. For example, if the table's highest SortSequence is 7, the
                ' new entry gets 8.
                FieldInt("SortSequence") = DbInt(GetMaxKey(Connection, CnGetTransaction(Connection), TableName, "SortSequence", False)) + 1
            End If

        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean

            If Not MyBase.ValidateEntryForCommit() Then Return False

            If Not Validate_FieldIsRequired("Code", "General Procedure Code") Then Return False

            ' ToLower makes the test case-insensitive, so "FRM1" and "Frm1" are rejected as well
            ' as "frm1".
            If FieldStr("Code").ToLower.StartsWith("frm") Then
                SetError("General Procedure Code cannot start with the letters 'frm'.")

                ' Points the error at the Code field.
                Err.FieldName = "Code"
                Return False
            End If

            If Not Validate_FieldIsRequired("CodeDescription", "Description") Then Return False

            If Not Validate_FieldIsUnique("General Procedure Code", "Code", "") Then Return False

            ' A False result here means the query found a SpecialLabExamCodes row whose
            ' SpecialExamID equals this code.
            If Not Validate_EntryIsNotInUse("", "Select TOP 1 1 from SpecialLabExamCodes where SpecialExamID = " & SQLStr(FieldStr("Code"))) Then
                SetError("General Procedure Code cannot be the same as one of the Special Lab/Exam IDs.")

                Err.FieldName = "Code"
                Return False
            End If

            Return True

        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean

            If Not MyBase.ValidateEntryForDelete() Then Return False

            If FieldBool("DeleteNotAllowed") Then
                SetError("This General Procedure is a system entry and can not be deleted.")
                Return False
            End If

            ' The checks run in order and stop at the first failure. The LabNames DELETE below is
            ' reached only if every earlier check passed.
            If Not Validate_EntryIsNotInUse("Procedure Codes", "Select TOP 1 1 from ProcedureCodes where GeneralProcedureID  = " & SQLStr(FieldStr("Code"))) Then Return False

            If Not Validate_EntryIsNotInUse("Task Reminder Rules", "Select top 1 1 from TaskReminderRules where TaskCodeID = 'Procedure' and TaskCodeQualifierID = " & SQLStr(FieldStr("Code"))) Then Return False
            If Not Validate_EntryIsNotInUse("Reminders", "Select top 1 1 from Reminders where TaskCodeID = 'Procedure' and TaskCodeQualifierID = " & SQLStr(FieldStr("Code"))) Then Return False

            ' With GarvefenLabs on, a lab name matching this code under the frmMedLevel table
            ' blocks the delete.
            If CBool(NNMConfigItem("GarvefenLabs")) Then
                If Not Validate_EntryIsNotInUse("Lab Names", "SELECT top 1 1 FROM LabNames WHERE LabName = " & SQLStr(FieldStr("Code")) & " AND LabTable = 'frmMedLevel'") Then Return False

            Else
                ' Without GarvefenLabs, linked lab-name rows are removed on the entry's transaction
                ' instead of blocking the delete.
                ExecNonQuery(Connection, CnGetTransaction(Connection), "DELETE FROM LabNames WHERE LabName = " & SQLStr(FieldStr("Code")) & " AND LabTable = 'frmMedLevel'", False, "")

            End If

            Return True

        End Function

#End Region

    End Class

End Namespace
