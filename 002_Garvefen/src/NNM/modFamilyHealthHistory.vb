' Holds the data models and form launchers for family health history. mdlFamilyHealthHistoryEntry
' stores a history row for an infant, and mdlFHHProblemCode stores one entry of the problem code
' list those rows point to. Both models are built from a ModelDataSeed, either read by ID or
' created blank, and are checked by ValidateEntryForCommit; problem codes are also checked by
' ValidateEntryForDelete. The two COM-visible wrappers read the FHHUseNeoDataDb setting to pick
' either the ICLADO connection or NDInterop.NdCn, and on the second path they check the
' connection, version and user before opening a form.
Imports System.Windows.Forms
Imports Garvefen.NNM.FormWrapperOnly
Imports Garvefen.NeoData

Namespace NNM
Partial Public Class mdlFamilyHealthHistoryEntry
    Inherits mdlPTDataBase

    ''' <summary>
    ''' Loads the FamilyHealthHistory row whose FamilyHealthHistoryID matches; SQLInt renders the ID
    ''' as SQL text for the where clause.
    ''' </summary>
    Public Shared Function GetFHH(Connection As IDbConnection, DbApp As GarvefenAppsEnum, UserID As String, Infant As IInfant, FamilyHealthHistoryID As Integer) As mdlFamilyHealthHistoryEntry
        Dim Seed As ModelDataSeed
        Seed = ModelDataSeed.GetEntrySeed(Connection, DbApp, UserID, Infant, "FamilyHealthHistory",
                                          "[FamilyHealthHistoryID] = " & SQLInt(FamilyHealthHistoryID))
        Return New mdlFamilyHealthHistoryEntry(Seed)
    End Function

    ''' <summary>
    ''' Builds a seed for a new, unsaved FamilyHealthHistory row tied to the given infant.
    ''' </summary>
    Public Shared Function CreateFHH(Connection As IDbConnection, DbApp As GarvefenAppsEnum, UserID As String, Infant As IInfant) As mdlFamilyHealthHistoryEntry
        Dim Seed As ModelDataSeed
        Seed = ModelDataSeed.CreateEntrySeed(Connection, DbApp, UserID, Infant, "FamilyHealthHistory")
        Return New mdlFamilyHealthHistoryEntry(Seed)
    End Function

    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

    ''' <summary>
    ''' An unchanged entry is accepted at once, skipping even the base checks. Otherwise the checks
    ''' run in a fixed order and stop at the first failure, so only one SetError message results,
    ''' and the single-field checks come before the cross-field rules.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If HasChanges = False Then Return True

        If MyBase.ValidateEntryForCommit() = False Then Return False
        If Validate_FHHRelativeListID() = False Then Return False
        If Validate_FHHProblemListID() = False Then Return False
        If Validate_FHHStatusListID() = False Then Return False
        If Validate_FHHProblemStatusListID() = False Then Return False
        If Validate_ProblemOnset() = False Then Return False
        If Validate_ProblemResolved() = False Then Return False

        ' At least one of problem code or status is required: a status with problem 0 passes, but
        ' both 0 fails.
        If FieldInt("FHHProblemListID") = 0 And FieldInt("FHHStatusListID") = 0 Then
            SetError("A History Status or a Problem Code must be selected.")
            Return False
        End If
        ' This rule and the two that follow tie problem status, onset and resolved date to a
        ' problem code, so with FHHProblemListID 0 a status of 3 or any non-null date is rejected.
        If FieldInt("FHHProblemListID") = 0 And FieldInt("FHHProblemStatusListID") > 0 Then
            SetError("A Problem Code must be entered in order to have a Problem Status.")
            Return False
        End If
        If FieldInt("FHHProblemListID") = 0 And FieldIsNull("ProblemOnset") = False Then
            SetError("A Problem Code must be entered in order to have a Problem Onset date.")
            Return False
        End If
        If FieldInt("FHHProblemListID") = 0 And FieldIsNull("ProblemResolved") = False Then
            SetError("A Problem Code must be entered in order to have a Problem Resolved date.")
            Return False
        End If
        ' Onset may not fall after the resolved date, and this is checked only when a resolved
        ' date exists.
        If FieldIsNull("ProblemResolved") = False AndAlso FieldDate("ProblemOnset") > FieldDate("ProblemResolved") Then
            SetError("The Problem Onset date cannot be later than the Problem Resolved date.")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' All four list-field checks share Validate_FieldCodeIsActive, each passing the field, its
    ''' list table with key ListID, a column name and a display label.
    ''' </summary>
    Public Function Validate_FHHProblemListID() As Boolean
        Return Validate_FieldCodeIsActive("FHHProblemListID", "FHHProblemList", "ListID", _
                                          "FHHProblem", "Problem Code", "")
    End Function

    Public Function Validate_FHHRelativeListID() As Boolean
        ' Zero means no relative was chosen, and it is rejected before the active-code lookup so
        ' the message names the missing relative.
        If FieldInt("FHHRelativeListID") = 0 Then
            SetError("A relative must be selected.")
            Return False
        End If
        Return Validate_FieldCodeIsActive("FHHRelativeListID", "FHHRelativeList", "ListID", _
                               "FHHRelative", "Family Health History Relative", "")
    End Function

    Public Function Validate_FHHStatusListID() As Boolean
        Return Validate_FieldCodeIsActive("FHHStatusListID", "FHHStatusList", "ListID", _
                                          "FHHStatus", "Family Health History Status", "")
    End Function


    Public Function Validate_FHHProblemStatusListID() As Boolean
        Return Validate_FieldCodeIsActive("FHHProblemStatusListID", "FHHProblemStatusList", "ListID", _
                                          "FHHProblemStatus", "Family Health History Problem Status", "")
    End Function

    ''' <summary>
    ''' A null onset is allowed. The limit is the time that SQLServerDateTime reads through the
    ''' model's Connection, not the local clock.
    ''' </summary>
    Public Function Validate_ProblemOnset() As Boolean
        If FieldIsNull("ProblemOnset") = False Then
            If FieldDate("ProblemOnset") > SQLServerDateTime(Connection) Then
                SetError("Problem Onset date cannot be in the future.")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Applies the same rule as Validate_ProblemOnset to ProblemResolved.
    ''' </summary>
    Public Function Validate_ProblemResolved() As Boolean
        If FieldIsNull("ProblemResolved") = False Then
            If FieldDate("ProblemResolved") > SQLServerDateTime(Connection) Then
                SetError("Problem Resolved date cannot be in the future.")
                Return False
            End If
        End If
        Return True
    End Function

End Class
Public Class mdlFHHProblemCode
    Inherits mdlSetupBaseWithClassifiers

    ''' <summary>
    ''' Reads one problem code by ListID without an infant. When no row matches, the seed is Nothing
    ''' and so is the result, so callers must check for Nothing.
    ''' </summary>
    Public Shared Function GetFHHProblemCode(Connection As IDbConnection, DbApp As GarvefenAppsEnum, UserID As String, ListID As Integer) As mdlFHHProblemCode
        Dim Seed As ModelDataSeed
        Seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK(Connection, DbApp, UserID, Nothing, "FHHProblemList",
                                                                "[ListID] = " & SQLInt(ListID))
        If Seed Is Nothing Then Return Nothing
        Return New mdlFHHProblemCode(Seed)
    End Function

    Public Shared Function CreateFHHProblemCode(Connection As IDbConnection, DbApp As GarvefenAppsEnum, UserID As String) As mdlFHHProblemCode
        Dim Seed As ModelDataSeed
        ' Unlike CreateFHH, a new list entry carries no infant.
        Seed = ModelDataSeed.CreateEntrySeed(Connection, DbApp, UserID, "FHHProblemList")
        Return New mdlFHHProblemCode(Seed)
    End Function

    Protected Overrides ReadOnly Property ClassifierCodeType As String
        Get
            Return "FHHProblemCodes"
        End Get
    End Property

    Public Sub New(seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub

    ''' <summary>
    ''' Base validation always runs, but the description checks run only when the entry has changes,
    ''' so an untouched code is not rechecked for uniqueness.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean
        If MyBase.ValidateEntryForCommit() = False Then Return False
        If HasChanges AndAlso Validate_FHHProblem() = False Then Return False
        Return True
    End Function

    Public Function Validate_FHHProblem() As Boolean
        ' The required check comes first, so a blank FHHProblem is reported as missing rather than
        ' as a duplicate.
        If Validate_FieldIsRequired("FHHProblem", "Description") = False Then Return False
        If Validate_FieldIsUnique("Problem Code", "FHHProblem", "Description") = False Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Deletion is blocked while any FamilyHealthHistory row still points at this ListID, and a
    ''' non-Nothing query result means such a row exists. New uncommitted codes skip the query
    ''' because no row can reference them yet.
    ''' </summary>
    Public Overrides Function ValidateEntryForDelete() As Boolean
        If MyBase.ValidateEntryForDelete() = False Then Return False
        Dim ErrMsg As String
        If IsNewAndUncommited = False Then
            If ExecScalar(Connection, "SELECT TOP 1 1 FROM FamilyHealthHistory WHERE FHHProblemListID = " & FieldInt("ListID"), Nothing, False, 30) _
                IsNot Nothing Then
                ErrMsg = "The Problem Code you are attempting to delete is being used in one or more records in the FamilyHealthHistory table." & vbNewLine & vbNewLine & _
                         "You must delete those records before you can delete this Problem Code record. " & _
                         "You could also deactivate this Problem Code record which will keep it in the database but will not allow it to be used in the future."
                SetError(ErrMsg)
                Return False
            End If
        End If
        Return True
    End Function
End Class

''' <summary>
''' AutoDual exposes the class and its methods to COM through a dual interface, so ShowFrm can be
''' called from outside .NET.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmFHHProblemEnterWrap

    Public Sub ShowFrm()
        Try
            ' The FHHUseNeoDataDb setting picks the database: False opens the form on
            ' ICLADO.GetConnection as appNNM, and True uses NDInterop.NdCn as appNeodata after the
            ' checks below.
            If CType(NNMConfig.NNMConfigItem("FHHUseNeoDataDb"), Boolean) = False Then
                ' Using Neonatal Notes Database
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMFHHProblemEnter(ICLADO.GetConnection, _
                                                  GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID))
            Else
                ' Using NeoData database
                Dim ErrMessage As String = ""
                Dim uid = NNMGlobals.CurrentUser.MedicalStaffID
                ' The checks run in order: connection open, then BidirectionalVersionCheck between
                ' appNeodata and appNNM, then an active user. Any failure shows a message and
                ' exits without opening the form, because the later steps need the open
                ' connection.
                If Not NeoDataIntegration.EnsureNdCnOpen(uid, ICLADO.GetConnection, NDInterop.NdCn, ErrMessage) Then
                    MsgBox(ErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                           "Database Connection Error")
                    Exit Sub
                End If
                If GenericADO.BidirectionalVersionCheck(NDInterop.NdCn, GarvefenAppsEnum.appNeodata, _
                    GarvefenAppsEnum.appNNM, ErrMessage) = False Then
                    MsgBox(ErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                           "Version Check Error")
                    Exit Sub
                End If

                If NDUsers.UserActive(NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
                    FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMFHHProblemEnter(NDInterop.NdCn, _
                           GarvefenAppsEnum.appNeodata, NNMGlobals.CurrentUser.MedicalStaffID))
                Else
                    MsgBox("Unable to access the Problem Codes Setup Screen." & vbNewLine & vbNewLine & _
                     "The login account " & NNMGlobals.CurrentUser.MedicalStaffID & " " & _
                     "does not exist or is not active within NeoData.  Consult your System Administrator " & _
                     "or Technical Support staff for assistance.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                     "No Access")
                End If
            End If

        Catch ex As Exception
            ' Any exception, including a setting that cannot convert to Boolean, goes to
            ' GenericErrorPrompt instead of escaping to the COM caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMFamilyHealthHistoryWrap

    Public Sub ShowFrm()
        Try
            ' The infant from the wrapper context is used directly on the ICLADO path, but on the
            ' other path only its MedicalRecordNumber is used.
            Dim Infant As NNMInfant = FormWrapperOnly.modFormWrapper.GetInfant()
            If CType(NNMConfig.NNMConfigItem("FHHUseNeoDataDb"), Boolean) = False Then
                ' Using Neonatal Notes Database
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMFamilyHealthHistory(ICLADO.GetConnection, _
                                                  GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Infant))
            Else
                ' Using NeoData database
                Dim ErrMessage As String = ""
                Dim uid = NNMGlobals.CurrentUser.MedicalStaffID
                If Not NeoDataIntegration.EnsureNdCnOpen(uid, ICLADO.GetConnection, NDInterop.NdCn, ErrMessage) Then
                    MsgBox(ErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                           "Database Connection Error")
                    Exit Sub
                End If
                If GenericADO.BidirectionalVersionCheck(NDInterop.NdCn, GarvefenAppsEnum.appNeodata, _
                    GarvefenAppsEnum.appNNM, ErrMessage) = False Then
                    MsgBox(ErrMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                           "Version Check Error")
                    Exit Sub
                End If
                If NDUsers.UserActive(NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
                    ' The patient is matched by medical record number. A result of 0 or less
                    ' counts as not found, so an unknown number shows the Patient Not Found
                    ' message instead of opening the form.
                    Dim NDPatientID As Integer = GetNDPatientID(NDInterop.NdCn, Infant.MedicalRecordNumber)
                    If NDPatientID > 0 Then
                        ' The form gets an NDInfant built from that patient ID, not the original
                        ' infant, so it works with the patient as stored behind NDInterop.NdCn.
                        Dim NDInfant As New NDInfant(NDInterop.NdCn, NDPatientID)
                        FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMFamilyHealthHistory(NDInterop.NdCn, _
                            GarvefenAppsEnum.appNeodata, NNMGlobals.CurrentUser.MedicalStaffID, NDInfant))
                    Else
                        MsgBox("The Medical Record Number of " & Infant.MedicalRecordNumber & " " & _
                               "cannot be found in the NeoData Database." & vbNewLine & vbNewLine & _
                               "Please verify that the patient was admitted into NeoData and that " & _
                               "the Medical Record Number matches the value entered into Neonatal Notes Mangers.", _
                               MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "Patient Not Found In NeoData")
                    End If
                Else
                    MsgBox("Unable to access the Family Health History feature." & vbNewLine & vbNewLine & _
                     "The login account " & NNMGlobals.CurrentUser.MedicalStaffID & " " & _
                     "does not exist or is not active within NeoData.  Consult your System Administrator " & _
                     "or Technical Support staff for assistance.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, _
                     "No Access")
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' This catch-all matches the one in frmFHHProblemEnterWrap.ShowFrm.
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

End Class
End Namespace
