' Holds the data models and COM entry points for infant diagnoses and the diagnosis code setup
' list. mdlNNMInfantDiagnosis validates an infant's diagnosis: onset and resolution date-times,
' plus a status that decides whether a resolution is required. It commits inside a transaction and
' raises a "diag" event when a row is new or its onset moves. mdlNNMDiagnosis manages ProblemCodes
' setup rows. It is created only through its two factory methods, validates codes, age limits and
' VON classifiers, and refuses deletion while infant diagnoses still use the code. The two wrapper
' classes expose dialogs to COM callers and turn exceptions into an error prompt.
Imports System.Data.SqlClient
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM


Public Class mdlNNMInfantDiagnosis
    Inherits mdlPTDataBase


    ''' <summary>
    ''' Captured once at construction from the infant's active admission and not refreshed
    ''' afterwards.
    ''' </summary>
    Private _AdmitData As AdmissionData

    Public ReadOnly Property DiagnosisDesc() As String
        Get
            ' VB Static locals in an instance property are kept per instance and act as a
            ' one-entry cache keyed on ProblemCodeID.
            Static prevCode As String = ""
            Static prevDesc As String = ""

            ' Reading the description twice with code A runs one query; changing the code to B
            ' triggers a new query, and changing back to A queries again.
            If prevCode <> FieldStr("ProblemCodeID") Then
                Dim sql As New Text.StringBuilder
                sql.AppendLine(" SELECT ProblemCodes.Description ")
                sql.AppendLine(" FROM   ProblemCodes ")
                sql.AppendLine(" WHERE  ProblemCodeID = " & SQLStr(FieldStr("ProblemCodeID")))

                ' The query runs on the model's connection inside its current transaction, so it
                ' can see uncommitted ProblemCodes changes made in that transaction.
                prevDesc = DbStr(ExecScalar(Connection, sql.ToString, CnGetTransaction(Connection), False, 30))
                prevCode = FieldStr("ProblemCodeID")
            End If

            Return prevDesc
        End Get
    End Property

    Public Sub New(ByVal seed As ModelDataSeed, ByVal parentObject As NNMInfant)
        MyBase.New(seed)
        ' Infant must be assigned before ActiveAdmission is read, so parentObject cannot be
        ' Nothing.
        Infant = parentObject
        _AdmitData = Infant.ActiveAdmission()
    End Sub

    Default Public Overrides Property Field(ByVal FieldName As String) As Object
        Get
            ' Every field name currently falls through to the base; the Select Case gives a place
            ' to add per-field handling in both the getter and the setter.
            Select Case FieldName.ToLower()
                Case Else
                    Return MyBase.Field(FieldName)
            End Select
        End Get

        Set(ByVal value As Object)
            Dim fn As String = FieldName.ToLower()
            Select Case fn
                Case Else
                    MyBase.Field(FieldName) = value
            End Select
        End Set
    End Property

    ''' <summary>
    ''' The first failing check sets the error text and Err.FieldName and returns False, so only one
    ''' message is reported per attempt.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        'DO NOT CHANGE THE ORDER OF VALIDATION BELOW WITHOUT CONSULTATION
        If Not MyBase.ValidateEntryForCommit() Then Return False


        If Not Validate_FieldIsRequired("DateIdentified", "Onset Date") Then Return False
        If Not Validate_FieldIsRequired("TimeIdentified", "Onset Time") Then Return False

        ' Onset is built from separate date and time fields and compared with the current time
        ' obtained through the connection.
        If NDDateTime.DateAndTime(FieldDate("DateIdentified"), FieldDate("TimeIdentified")) > NDDateTime.CurDateTime(Connection) Then
            SetError("Onset Date/Time cannot be in the future.")
            Err.FieldName = "OnsetDate"
            Return False
        End If

        ' Example: birth at 10:00 and onset at 09:00 on the same day fails here.
        If NDDateTime.DateAndTime(FieldDate("DateIdentified"), FieldDate("TimeIdentified")) < Infant.BirthDateTime Then
            SetError("Onset Date/Time cannot be prior to the birth date/time which is " & Infant.BirthDateTime.Value.ToStrISODateTimeFmt())
            Err.FieldName = "OnsetDate"
            Return False
        End If

        If Not Validate_FieldIsRequired("DiagnosisStatusCodeID", "Status") Then Return False
        If Not Validate_FieldCodeIsActive("DiagnosisStatusCodeID", "DiagnosisStatusCodes", "DiagnosisStatusCodeID", "DiagnosisStatusDescription", "Status", "") Then Return False


        ' Entering either resolved field triggers the pair rules; both fields empty instead makes
        ' resolution depend on status.
        If Not IsDBNull(Me("DateResolved")) Or Not IsDBNull(Me("TimeResolved")) Then

            If IsDBNull(Me("DateResolved")) Or IsDBNull(Me("TimeResolved")) Then
                SetError("Both Resolved Date and Resolved Time must be entered if either is entered.")
                Err.FieldName = "DateResolved"
                Return False
            End If

            If NDDateTime.DateAndTime(FieldDate("DateResolved"), FieldDate("TimeResolved")) > NDDateTime.CurDateTime(Connection) Then
                SetError("Resolved Date/Time cannot be in the future.")
                Err.FieldName = "DateResolved"
                Return False
            End If

            If NDDateTime.DateAndTime(FieldDate("DateResolved"), FieldDate("TimeResolved")) < NDDateTime.DateAndTime(FieldDate("DateIdentified"), FieldDate("TimeIdentified")) Then
                SetError("Resolved Date/Time cannot be prior to the Onset Date/Time.")
                Err.FieldName = "DateResolved"
                Return False
            End If

            ' Status is compared case-insensitively with "active": an active diagnosis must not
            ' carry a resolution, and any other status must have one.
            If LCase(DbStr(Me("DiagnosisStatusCodeID"))) = "active" Then
                SetError("Resolved date and time cannot be entered when diagnosis status is active.")
                Err.FieldName = "DateResolved"
                Return False
            End If

        Else
            'DateResolved and TimeResolved were not entered
            If LCase(DbStr(Me("DiagnosisStatusCodeID"))) <> "active" Then
                SetError("Resolved date and time must be entered when diagnosis status is not active.")
                Err.FieldName = "DateResolved"
                Return False
            End If

        End If


        Return True

    End Function

    Public Overrides Function Commit() As Boolean

        ' Common values are set first, so the onset read below and the commit see the final field
        ' values.
        Me.SetCommonValues()


        Dim NewProcessEvent As Boolean = False
        Dim newOnsetDateTime As Date
        Dim originalOnsetDateTime As Date

        newOnsetDateTime = NDDateTime.DateAndTime(Me.FieldDate("DateIdentified"), Me.FieldDate("TimeIdentified"))

        ' The event fires for new rows and for onset changes only; an edit that only changes
        ' status or resolution raises no event.
        If Me.IsNewAndUncommited Then
            NewProcessEvent = True
        Else
            originalOnsetDateTime = NDDateTime.DateAndTime(Me.OriginalFieldValueDate("DateIdentified"), Me.OriginalFieldValueDate("TimeIdentified"))
            If newOnsetDateTime <> originalOnsetDateTime Then
                NewProcessEvent = True
            End If
        End If


        Dim useNewTrans As Boolean = False
        Dim Trans As IDbTransaction = Nothing

        ' The same useNewTrans/Trans pair must be passed to the matching commit or rollback
        ' helper.
        TransOpenChk(useNewTrans, Trans)

        Try

            If Me.CommitEntryWithManualID("InfantProblemID") Then
                If NewProcessEvent Then
                    ' The event runs after CommitEntryWithManualID, so InfantProblemID holds the
                    ' committed ID, and before TransCommitChk, so an exception here still rolls
                    ' the row back.
                    NNMMisc.Process_Event(Me.Infant, "diag", newOnsetDateTime, FieldStr("InfantProblemID"))
                End If

                TransCommitChk(useNewTrans, Trans)
                Return True
            Else
                TransRollbackChk(useNewTrans, Trans)
                Return False
            End If
        Catch
            ' Rolls back on any exception, then rethrows the original so the caller sees it
            ' unchanged.
            TransRollbackChk(useNewTrans, Trans)
            Throw
        End Try


    End Function


    Protected Overrides Sub SetDefaultValues()

        ' Base defaults come first; the three yes/no flags and BillingPriority then start at 0 for
        ' every new diagnosis.
        MyBase.SetDefaultValues()

        Field("YesNoField1") = 0

        Field("YesNoField2") = 0
        Field("YesNoField3") = 0
        Field("BillingPriority") = 0

    End Sub

    Public Overrides Function ValidateEntryForDelete() As Boolean

        If Not MyBase.ValidateEntryForDelete() Then Return False

        Return True
    End Function

End Class


Public Class mdlNNMDiagnosis
    Inherits mdlSetupBaseWithClassifiers

    Public Shared Function GetDiagnosis(ByVal DiagnosisCodeID As String) As mdlNNMDiagnosis

        Dim dataSeed As ModelDataSeed
        ' The ID is quoted with SQLStr, and a missing row yields Nothing instead of an error.
        dataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("ProblemCodes", "ProblemCodeID = " & SQLStr(DiagnosisCodeID), Nothing)

        If IsNothing(dataSeed) Then Return Nothing

        Return New mdlNNMDiagnosis(dataSeed)
    End Function

    Public Shared Function CreateDiagnosis() As mdlNNMDiagnosis
        ' Starts a blank ProblemCodes row for a new setup entry.
        Return New mdlNNMDiagnosis(ModelDataSeed.CreateEntrySeed("ProblemCodes"))
    End Function

    ''' <summary>
    ''' Private, so instances come only from GetDiagnosis or CreateDiagnosis.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)

    End Sub


    Public Overrides ReadOnly Property AuditRenamedColumns() As System.Collections.Specialized.StringDictionary

        Get
            ' A new dictionary is built on each read; StringDictionary stores keys in lowercase,
            ' so the lookup key matches column names regardless of case.
            Dim audittable As New System.Collections.Specialized.StringDictionary
            audittable.Add("availablefornicubilling", "NICUShortList")

            Return audittable
        End Get

    End Property


    Protected Overrides Sub SetDefaultValues()

        MyBase.SetDefaultValues()

    End Sub

    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then Return False
        If Not Validate_FieldIsRequired("ProblemCodeID", "Diagnosis ID") Then Return False

        ' Single quotes are rejected in ProblemCodeID, ICD9code and ICD10code; ICD-10 is optional
        ' but still checked when filled.
        If DbStr(Me("ProblemCodeID")).Contains("'") Then
            SetError("Problem Code ID cannot contain the single quote (') character.")
            Err.FieldName = "ProblemCodeID"
            Return False
        End If

        If Not Validate_FieldIsRequired("ICD9code", "ICD-9 Code") Then Return False
        If DbStr(Me("ICD9code")).Contains("'") Then
            SetError("ICD-9 Code cannot contain the single quote (') character.")
            Err.FieldName = "ICD9code"
            Return False
        End If


        If DbStr(Me("ICD10code")).Contains("'") Then
            SetError("ICD-10 Code cannot contain the single quote (') character.")
            Err.FieldName = "ICD10code"
            Return False
        End If

        If Not Validate_FieldIsRequired("Description", "Description") Then Return False

        ' Uniqueness is checked only after the required fields pass.
        If Not Validate_FieldIsUnique("Diagnosis", "ProblemCodeID", "Diagnosis ID") Then Return False

        ' Limits are compared only when both are present; for example, low 30 and high 10 fails.
        If Not FieldIsNull("AgeAllowedLowLimit") And Not FieldIsNull("AgeAllowedHighLimit") Then
            If DbInt(Me("AgeAllowedLowLimit")) > DbInt(Me("AgeAllowedHighLimit")) Then
                SetError("Age Lower Limit cannot be greater than Age Upper Limit.")
                Err.FieldName = "AgeAllowedLowLimit"
                Return False
            End If
        End If

        ' Each active classifier requires its VON code: VONCMAL needs VONBirthDefectCode and
        ' VONCONGENINF needs VONCongenInfCode, and Trim makes whitespace count as blank.
        If DtEntryClassifiers.Rows.Count > 0 Then

            If DtEntryClassifiers.Select("CodeClassifierID = 'VONCMAL' and Active = True").Count > 0 Then
                If Trim(DbStr(Me("VONBirthDefectCode"))) = "" Then
                    SetError("VON Congenital Anomaly Code cannot be blank if this diagnosis is classified as a VON Congenital Anomaly.")
                    Err.FieldName = "VONBirthDefectCode"
                    Return False
                End If
            End If

            If DtEntryClassifiers.Select("CodeClassifierID = 'VONCONGENINF' and Active = True").Count > 0 Then
                If Trim(DbStr(Me("VONCongenInfCode"))) = "" Then
                    SetError("VON Congenital Infection Code cannot be blank if this is classified as a VON Congenital Infection.")
                    Err.FieldName = "VONCongenInfCode"
                    Return False
                End If
            End If

        End If

        Return True

    End Function

    Public Overrides Function ValidateEntryForDelete() As Boolean

        If Not MyBase.ValidateEntryForDelete() Then Return False

        ' Deletion is refused while any InfantProblems row references this code; TOP 1 stops the
        ' check at the first match.
        If Not Validate_EntryIsNotInUse("Infant Diagnoses", "Select TOP 1 ProblemCodeID from InfantProblems where ProblemCodeID  = " & SQLStr(FieldStr("ProblemCodeID"))) Then Return False


        Return True
    End Function

End Class

''' <summary>
''' AutoDual exposes the class interface to COM for both late-bound and early-bound callers.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMInfantDiagnosesWrap
    Public Sub ShowFrm(ByVal WorkingDateTime As DateTime)
        Try
            ' Builds the dialog for the infant from GetInfant with the caller's working date-time;
            ' exceptions are shown by GenericErrorPrompt rather than reaching the COM caller.
            ShowDialog(New frmNNMInfantDiagnoses(GetInfant(), WorkingDateTime))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMDiagnosisCodesGenEnterIDWrap
    Public Sub ShowFrm()
        Try
            ' Opens the diagnosis ID entry dialog, handling errors the same way as the infant
            ' diagnoses wrapper.
            ShowDialog(New frmNNMDiagnosisEnterID())
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class


End Namespace
