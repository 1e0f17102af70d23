' Holds the setup models for medication codes and general medication codes, plus two COM-visible
' wrappers that open ID-entry forms. Each model is built from a data seed, sets its defaults, and
' runs its checks in order before commit or delete, stopping at the first failure. For general
' codes, the GarvefenLabs setting decides how rows in LabNames with LabTable 'frmMedLevel' are
' handled when a code is deactivated, loses MedLevel use, or is deleted. With the setting on,
' those rows block the change; with it off, they are removed within the connection's current
' transaction.
Option Explicit On
Option Strict On

Namespace NNM
Public Class mdlNNMMedication
    Inherits mdlSetupBaseWithClassifiers

    Public Shared Function GetMedication(MedicationCodeID As String) As mdlNNMMedication
        ' Returns Nothing when no MedicationCodes row matches, so callers must check for Nothing
        ' before using the result.
        Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("MedicationCodes",
                "MedicationCodeID = " & SQLStr(MedicationCodeID), Nothing)
        If IsNothing(Seed) Then Return Nothing
        Return New mdlNNMMedication(Seed)
    End Function

    Public Shared Function CreateMedication() As mdlNNMMedication
        Dim Seed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("MedicationCodes")
        Return New mdlNNMMedication(Seed)
    End Function

    Private Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub

    Protected Overrides Sub SetDefaultValues()
        ' Every Boolean column that does not allow nulls starts as False. InfantMed is then set
        ' True, and the base defaults run last, so a base default for the same column wins.
        For Each Column As DataColumn In Me.DataTable.Columns
            If Column.AllowDBNull = False And Column.DataType Is GetType(Boolean) Then
                DrEntry(Column) = False
            End If
        Next
        Me.FieldBool("InfantMed") = True
        MyBase.SetDefaultValues()
    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit() = False Then Return False
        If Validate_FieldIsRequired("MedicationCodeID", "Medication ID") = False Then Return False
        If Validate_FieldIsRequired("BrandName", "Brand Name") = False Then Return False
        If Validate_FieldIsUnique("Medication", "MedicationCodeID", "Medication ID") = False Then Return False
        ' Brand name is always required, but generic name is required only when the configured
        ' display type is not "brand". This matches the name column the infant medication check
        ' uses for its description.
        If NNMConfig.NNMConfigItem("MedicationDisplayType").ToLower() <> "brand" Then
            If Validate_FieldIsRequired("GenericName", "Generic Name") = False Then Return False
        End If
        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If MyBase.ValidateEntryForDelete() = False Then Return False
        ' A medication code cannot be deleted while any InfantMedications row refers to it.
        If Validate_EntryIsNotInUse("Infant Medications",
                "Select TOP 1 MedicationCodeID from InfantMedications where MedicationCodeID  = " & SQLStr(Me.FieldStr("MedicationCodeID"))) = False Then Return False
        Return True
    End Function
End Class

Public Class mdlNNMMedicationCodesGeneral
    Inherits mdlSetupBase

    Public Shared Function GetMedication(Code As String) As mdlNNMMedicationCodesGeneral
        Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeed("MedicationCodesGeneral", "Code = " & SQLStr(Code))
        Return New mdlNNMMedicationCodesGeneral(Seed)
    End Function

    Public Shared Function CreateMedication() As mdlNNMMedicationCodesGeneral
        Dim Seed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("MedicationCodesGeneral")
        Return New mdlNNMMedicationCodesGeneral(Seed)
    End Function

    Private Sub New(DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub
    Protected Overrides Sub SetDefaultValues()
        ' Here the base defaults run first and DeleteNotAllowed is then forced False, which is the
        ' opposite order to the medication model.
        MyBase.SetDefaultValues()
        Me.FieldBool("DeleteNotAllowed") = False
    End Sub

    Protected Overrides Sub SetCommonValues()
        MyBase.SetCommonValues()
        ' Only new entries get a sort position, one past the table's current maximum: with a
        ' maximum of 7 the new code gets 8. Saved entries keep theirs.
        If Me.IsNewAndUncommited Then Me.FieldInt("SortSequence") = DbInt(GetMaxKey(Connection, CnGetTransaction(Connection), Me.TableName, "SortSequence", False)) + 1
    End Sub


    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit() = False Then Return False
        If Validate_FieldIsRequired("Code", "General Medication Code") = False Then Return False
        ' The prefix test ignores case, so "FRM1" is rejected as well as "frm1".
        If Me.FieldStr("Code").ToLower().StartsWith("frm") Then
            SetError("General Medication Code cannot start with the letters 'frm'.") : Me.Err.FieldName = "Code" : Return False
        End If
        If Validate_FieldIsRequired("CodeDescription", "Description") = False Then Return False
        If Validate_FieldIsUnique("General Medication Code", "Code", "") = False Then Return False
        ' Passing an empty name lets this check set its own message and mark the Code field when a
        ' Special Lab/Exam ID has the same value.
        If Me.Validate_EntryIsNotInUse("", "Select TOP 1 1 from SpecialLabExamCodes where SpecialExamID = " & SQLStr(Me.FieldStr("Code"))) = False Then SetError("General Medication Code cannot be the same as one of the Special Lab/Exam IDs.") : Me.Err.FieldName = "Code" : Return False

        ' Applies only to saved codes that are being made inactive or whose MedLevel flag is off.
        If Me.IsNewAndUncommited = False AndAlso (Me.FieldBool("Active") = False Or Me.FieldBool("MedLevel") = False) Then
            ' Check if we are using Garvefen Lab.
            If CBool(NNMConfig.NNMConfigItem("GarvefenLabs")) Then
                If Me.Validate_EntryIsNotInUse("", "Select TOP 1 1 FROM LabNames WHERE LabTable = 'frmMedLevel' AND LabName = " & SQLStr(Me.FieldStr("Code"))) = False Then
                    ' When both flags are off, the Active message is shown and the Active field is
                    ' marked.
                    If Me.FieldBool("Active") = False Then
                        SetError("This General Medication can not be disabled because it is currently being used in the interface translate table.") : Me.Err.FieldName = "Active"
                    Else
                        SetError("Med Level Usage cannot be turned off since this code is currently being used on the interface translate table.") : Me.Err.FieldName = "MedLevel"
                    End If
                    Return False
                End If
            Else
                ' Without GarvefenLabs, the matching frmMedLevel LabNames rows are deleted during
                ' validation, inside the connection's current transaction, even if a later step
                ' fails.
                ExecNonQuery(Me.Connection, CnGetTransaction(Me.Connection), "DELETE FROM LabNames WHERE LabName = " & SQLStr(Me.FieldStr("Code")) & " AND LabTable = 'frmMedLevel'", False, "")
            End If
        End If

        Return True
    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean
        If MyBase.ValidateEntryForDelete() = False Then Return False
        ' Reference checks run in order, and the first table found using the code decides the
        ' error shown.
        If Me.FieldBool("DeleteNotAllowed") = True Then SetError("This General Medication is a system entry and can not be deleted.") : Return False
        If Me.Validate_EntryIsNotInUse("Medication Codes", "Select TOP 1 1 from MedicationCodes where GeneralMedicationID  = " & SQLStr(Me.FieldStr("Code"))) = False Then Return False
        If Me.Validate_EntryIsNotInUse("Med Level", "Select top 1 1 from MedLevelDetails where MedicationCodeID  = " & SQLStr(Me.FieldStr("Code"))) = False Then Return False
        If Me.Validate_EntryIsNotInUse("Task Reminder Rules", "Select top 1 1 from TaskReminderRules where TaskCodeID = 'Medication' and TaskCodeQualifierID = " & SQLStr(Me.FieldStr("Code"))) = False Then Return False
        If Me.Validate_EntryIsNotInUse("Reminders", "Select top 1 1 from Reminders where TaskCodeID = 'Medication' and TaskCodeQualifierID = " & SQLStr(Me.FieldStr("Code"))) = False Then Return False
        If Me.Validate_EntryIsNotInUse("Medication Allergies", "SELECT top 1 1 FROM MedicationAllergies WHERE MedicationCodeGeneralCode = " & SQLStr(Me.FieldStr("Code"))) = False Then Return False

        ' This follows the same GarvefenLabs rule as commit: block the delete while a LabNames row
        ' uses the code, or remove those rows when the setting is off.
        If CBool(NNMConfig.NNMConfigItem("GarvefenLabs")) Then
            If Me.Validate_EntryIsNotInUse("Lab Names", "SELECT top 1 1 FROM LabNames WHERE LabName = " & SQLStr(Me.FieldStr("Code")) & " AND LabTable = 'frmMedLevel'") = False Then Return False
        Else
            ExecNonQuery(Me.Connection, CnGetTransaction(Me.Connection), "DELETE FROM LabNames WHERE LabName = " & SQLStr(Me.FieldStr("Code")) & " AND LabTable = 'frmMedLevel'", False, "")
        End If
        Return True
    End Function
End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class frmNNMMedicationCodesGenEnterIDWrap
    ''' <summary>
    ''' Any exception from showing the dialog is reported through the generic error prompt instead
    ''' of reaching the COM caller.
    ''' </summary>
    Public Sub ShowFrm()
        Try
            Garvefen.NNM.FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMMedicationCodesGenEnterID)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class frmNNMMedicationEnterIDWrap
    ''' <summary>
    ''' Works like frmNNMMedicationCodesGenEnterIDWrap.ShowFrm, but opens the medication ID-entry
    ''' form instead.
    ''' </summary>
    Public Sub ShowFrm()
        Try
            Garvefen.NNM.FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMMedicationEnterID)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
