' Wraps one row of the Reminders table as a patient data model. GetReminder loads an existing row
' by infant, org and ID, and CreateReminder starts a new one from a seed. The constructor adds a
' TaskQualDesc field copied from ReminderText, which validation later uses to fill in an empty
' ReminderText before the base checks run. Commit stamps org, patient, admission and update
' fields. Deleting a committed reminder clears the fulfilled-reminder pointer in its related
' table.
Option Explicit On
Option Strict Off

Imports System.Text

Namespace NNM.Reminders
    Public Class mdlReminder
        Inherits mdlPTDataBase

        ''' <summary>
        ''' Returns Nothing when no row matches; otherwise the query's adapter and first row are
        ''' handed to the model.
        ''' </summary>
        Public Shared Function GetReminder(ByVal Infant As NNMInfant, ByVal ReminderID As Integer) As mdlReminder
            Dim sql As New StringBuilder()
            sql.AppendLine(" SELECT * ")
            sql.AppendLine(" FROM Reminders")
            sql.AppendLine(" WHERE  PatientID = " & GenericADO.SQLInt(Infant.PatientID))
            sql.AppendLine("        AND OrgID = " & GenericADO.SQLStr(Infant.OrgID))
            sql.AppendLine("        AND ReminderID = " & GenericADO.SQLInt(ReminderID))

            Dim dtReminder As DataTable = Nothing
            Dim da As Data.Common.DbDataAdapter = Nothing
            ICLADO.CreateDaAndFillDs(da, sql.ToString, GenericADO.DaCommands.dacAll, True, dtReminder, ICLADO.CnGetTransaction, False)

            If dtReminder.Rows.Count > 0 Then
                Return New mdlReminder(NNMGlobals.CurrentUser.MedicalStaffID, Infant, da, dtReminder.Rows(0))
            Else
                Return Nothing
            End If
        End Function

        Public Shared Function CreateReminder(Infant As NNMInfant) As mdlReminder
            Return New mdlReminder(ModelDataSeed.CreateEntrySeed(Infant, "Reminders"))
        End Function
        Public Sub New(ByVal UserID As String, ByVal Infant As NNMInfant, ByVal Da As Data.Common.DbDataAdapter, ByVal DrEntry As DataRow)
            Me.New(New ModelDataSeed(Infant, Da, DrEntry))
        End Sub
        Public Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)

            'sets the text description of the task code qualifier, not its id
            Me.AddCustomField("TaskQualDesc", New CustomFieldObject())
            ' Copied at construction only; later changes to ReminderText do not update
            ' TaskQualDesc.
            Me.Field("TaskQualDesc") = Me.Field("ReminderText")
        End Sub

        Default Public Overrides Property Field(ByVal FieldName As String) As Object
            Get
                Return MyBase.Field(FieldName)
            End Get
            Set(ByVal value As Object)
                ' Only TargetDate is checked, case-insensitively; every other field goes straight
                ' to the base setter. A date at 14:30 throws, while the same date at midnight is
                ' accepted.
                Select Case FieldName.ToLower
                    Case "targetdate"
                        If IsDate(value) AndAlso NDDateTime.TimeOnly(CDate(value)) <> Nothing Then
                            Throw New Exception("TargetDate can not contain a time.")
                        End If
                End Select
                MyBase.Field(FieldName) = value
            End Set
        End Property

        ''' <summary>
        ''' For a new reminder AdmitID is 0 when the infant has no active admission. TriggerWarning
        ''' starts True, so an ad hoc reminder needs RemindHoursBefore unless that is switched off.
        ''' </summary>
        Protected Overrides Sub SetDefaultValues()
            ' Common values
            Me.Field("OrgID") = Me.Infant.OrgID
            Me.Field("PatientID") = Me.Infant.PatientID
            If Me.Infant.ActiveAdmission IsNot Nothing Then
                Me.Field("AdmitID") = Me.Infant.ActiveAdmission.AdmitID
            Else
                Me.Field("AdmitID") = 0
            End If
            Me.Field("DischargePlanningTask") = False
            Me.Field("NotNeeded") = False
            Me.Field("TriggerWarning") = True
        End Sub
        ''' <summary>
        ''' Restamped on each commit that has changes. UpdatedOn comes from the SQL Server clock on
        ''' a SQL Server connection, otherwise from GenericADO.MSAccessDateTime.
        ''' </summary>
        Protected Overrides Sub SetCommonValues()
            Me.Field("OrgID") = Me.Infant.OrgID
            Me.Field("PatientID") = Me.Infant.PatientID
            If Me.Infant.ActiveAdmission IsNot Nothing Then
                Me.Field("AdmitID") = Me.Infant.ActiveAdmission.AdmitID
            Else
                Me.Field("AdmitID") = 0
            End If
            Me.Field("UpdatedBy") = Me.UserID
            If GenericADO.CnIsSQL(Me.Connection) Then
                Me.Field("UpdatedOn") = GenericADO.SQLServerDateTime(Me.Connection)
            Else
                Me.Field("UpdatedOn") = GenericADO.MSAccessDateTime()
            End If
        End Sub
        Public Overrides Function Commit() As Boolean
            ' An unchanged reminder reports success without stamping or saving.
            If Not Me.HasChanges() Then Return True
            Me.SetCommonValues()
            Return Me.CommitEntryWithManualID("ReminderID")
        End Function
        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Checks run in order and stop at the first failure. Coded reminders with an empty
        ''' ReminderText get one filled in: qualifier-based codes take TaskQualDesc or fail on
        ''' TaskCodeQualifierID, pediatrician gets a fixed prompt, and other codes get the code
        ''' itself. Generated reminders already carry their code as ReminderText, so they skip this
        ''' branch.
        ''' </summary>
        Public Overrides Function ValidateEntryForCommit() As Boolean
            ' Only require TargetDate & TargetTime - TaskCodeID is set by ReminderGeneration/prompter
            If Not Me.Validate_FieldIsRequired("TargetDate", "Target Date") Then Return False
            If Not Me.Validate_FieldIsRequired("ReminderTime", "Target Time") Then Return False

            'Require either the TaskCodeID and TaskCodeQualifierID be set or the Reminder description be entered
            ' if this is an ad hoc reminder entry.
            If Me.FieldStr("TaskCodeID") = "" Then
                If Not Me.Validate_FieldIsRequired("ReminderText", "Reminder Description") Then
                    Return False
                End If
                ' RemindHoursBefore must be present exactly when TriggerWarning is True. Example:
                ' TriggerWarning True with empty hours fails, and TriggerWarning False with hours
                ' of 24 also fails.
                If Me.FieldBool("TriggerWarning") = True AndAlso Me.FieldIsNullOrEmpty("RemindHoursBefore") Then
                    SetError("Error Message", "Hours must be entered if Flash Reminder Button Is selected.", "RemindHoursBefore")
                    Return False
                ElseIf Me.FieldBool("TriggerWarning") = False AndAlso Not Me.FieldIsNullOrEmpty("RemindHoursBefore") Then
                    SetError("Error Message", "Hours cannot be entered if Flash Reminder Button Is Not selected.", "RemindHoursBefore")
                    Return False
                End If
            ElseIf Me.FieldStr("ReminderText") = "" Then
                Select Case Me.FieldStr("TaskCodeID").ToLower
                    Case "general task", "special lab/exam", "immunization", "medication", "procedure", "referral"
                        If Me.FieldStr("TaskQualDesc") = "" Then
                            Dim msg As String = ""
                            Select Case Me.FieldStr("TaskCodeID").ToLower
                                Case "general task"
                                    msg = "General task ID"
                                Case "immunization"
                                    msg = "Immunization ID"
                                Case "medication"
                                    msg = "Medication Type ID"
                                Case "procedure"
                                    msg = "Procedure ID"
                                Case "referral"
                                    msg = "Referral Type ID"
                                Case "special lab/exam"
                                    msg = "Special Lab/Exam ID"
                            End Select
                            If msg <> "" Then
                                SetError("Error Message", "A valid " & msg & " must be entered.", "TaskCodeQualifierID")
                                Return False
                            End If
                        Else
                            'Set the default value for the ReminderText field
                            Me.Field("ReminderText") = Left(Me.FieldStr("TaskQualDesc"), 100)
                        End If
                    Case "pediatrician"
                        'For a task type pediatrician, the ReminderText needs 
                        'the default value of "Select Pediatrician" on the 
                        'reminder screen.

                        'Set the default value for the ReminderText field
                        Me.Field("ReminderText") = "Select Pediatrician"
                    Case Else
                        'Set the default value for the ReminderText field
                        Me.Field("ReminderText") = Me.FieldStr("TaskCodeID")
                End Select
            End If
            ' 1238 - Don't allow setting a completed reminder as Not needed
            If Not Me.FieldIsNull("CompletionDate") And Me.FieldBool("NotNeeded") Then
                Const MarkNotNeededMsg = "This reminder has been marked as complete (completion date/time:  {0}). Since it has been completed, it cannot be marked as not needed."
                SetError(String.Format(MarkNotNeededMsg, GenericADO.DbDateTimeCombine(Me.Field("CompletionDate"), Me.Field("CompletionTime")).ToStrISODateTimeFmt()))
                Return False
            End If
            Return MyBase.ValidateEntryForCommit()
        End Function


        ' 14198 - Clear the pointer to this reminder when it is deleted.
        Private Sub BeforeDelete_Unfulfill(ByVal sender As Object, ByVal e As ModelEventArgs) Handles MyBase.BeforeDelete
            If Not Me.IsNewAndUncommited AndAlso Not Me.FieldIsNull("RelTableName") Then
                If Me.FieldStr("RelTableName").ToLower = "infantadmits" Then
                    For Each Adm As AdmissionData In CType(Me.Infant, NNMInfant).Admissions
                        If Adm.AdmitID = Me.FieldInt("AdmitID") Then
                            Dim mdlAdm As AdmissionData.mdlInfantAdmit = Adm.InfantAdmitModel
                            mdlAdm("ReminderIDFullfilled") = Nothing

                            If Not mdlAdm.Commit Then
                                e.Cancel = True
                                e.Err = mdlAdm.Err
                                Exit Sub
                            End If
                            ' Only the first admission with a matching AdmitID is changed.
                            Exit For
                        End If
                    Next
                Else
                    ICLADO.ExecNonQuery("Update " & Me.FieldStr("RelTableName") & " set ReminderIDFullfilled = Null Where ReminderIDFullfilled = " & Me.FieldInt("ReminderID") & _
                                        " and OrgID = " & GenericADO.SQLStr(Me.FieldStr("OrgID")), ICLADO.CnGetTransaction, "")
                End If
            End If
        End Sub

    End Class
End Namespace
