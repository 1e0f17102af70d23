#Region "Imports"
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports Garvefen.NNM.Reminders
Imports FormWrapper = Garvefen.NNM.FormWrapperOnly.modFormWrapper
#End Region

Namespace NNM
Public Class mdlTaskReminderRule
    Inherits mdlSetupBase


#Region " Class Shared Methods for Retrieval and Creation "

    'Retrieves existing task reminder rule for editing using PK provided.
    Public Shared Function GetTaskReminderRule(ByVal TaskReminderRuleID As Integer) As mdlTaskReminderRule

        'Retrieves an EntrySeed for this primary key value or creates a new one
        Dim DataSeed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("TaskReminderRules", "TaskReminderRuleID = " & SQLStr(TaskReminderRuleID), Nothing)

        'If data found in RecordSeed object, extantiate a new object of this type
        'using the RecordSeed object as the constructor argument and return it, otherwise return nothing
        If IsNothing(DataSeed) Then
            ' A missing record gives Nothing rather than an error, so callers must check for it.
            GetTaskReminderRule = Nothing
        Else
            GetTaskReminderRule = New mdlTaskReminderRule(DataSeed) 'This statement calls the constructor which takes a recordseed object as argument
        End If

    End Function


    'Creates a new task reminder rule
    Public Shared Function CreateTaskReminderRule() As mdlTaskReminderRule

        'Retrieves an EntrySeed for the current table from the server, with default values, 
        'renames any renamed columns, and creates a ModelEntry object which is returned
        Dim DataSeed As ModelDataSeed = ModelDataSeed.CreateEntrySeed("TaskReminderRules")

        'Instantiates a "empty"ModelEntry object of this type using the seed just created as argument.  
        CreateTaskReminderRule = New mdlTaskReminderRule(DataSeed)

    End Function


    ''' <summary>
    ''' The constructor is private, so rules come only from GetTaskReminderRule or
    ''' CreateTaskReminderRule.
    ''' </summary>
    Private Sub New(ByVal DataSeed As ModelDataSeed)
        MyBase.New(DataSeed)
    End Sub


#End Region

#Region " Overridden ModelEntry Properties and Methods "

    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()

    End Sub

    Public Overrides ReadOnly Property AuditRenamedColumns() As StringDictionary
        Get
            ' The rule has no renamed columns for auditing, so an empty dictionary is returned on
            ' every call.
            AuditRenamedColumns = New StringDictionary

        End Get
    End Property


    Public Overrides Function ValidateEntryForCommit() As Boolean

        'validate for input here
        If MyBase.ValidateEntryForCommit() = False Then Return False

        If Validate_FieldIsRequired("RuleDescription", "Rule Description") = False Then Return False

        If Validate_FieldIsRequired("TaskCodeID", "Task") = False Then Return False

        If Validate_FieldIsRequired("ReminderTargetDays", "Reminder Target Date") = False Then Return False

        'If the task is General Task, Immunization, Medication, Procedure, Referral, or
        'Special Lab/Exam, then make sure the appropriate Task Qualifier was also input.
        'The task reminder rule validate line by line should prevent no qual being chosen for 
        'one of these tasks...so here we just need to check for tasks which require a 
        'qualifier.

        'To make this test easier, take the enterted task from its ID
        Dim strTask As String = LCase(DbStr(Me("TaskCodeID")))

        'Now based on the task, see if the proper qualfier was chosen.  I have
        'left medication unqualfied, so I must add in "General " to it so that
        'the qualifer code ID will map correctly.
        If strTask = "general task" OrElse _
            strTask = "immunization" OrElse _
            strTask = "medication" OrElse _
            strTask = "procedure" OrElse _
            strTask = "referral" OrElse _
            strTask = "special lab/exam" Then

            ' Medication is renamed here, so the name is General Medication when it becomes the
            ' caption of the required-field message below.
            If strTask = "medication" Then strTask = "general medication"

            ' The proper-cased task name is the field caption in the message, for example "general
            ' task" becomes "General Task".
            strTask = StrConv(strTask, VbStrConv.ProperCase)

            If Validate_FieldIsRequired("TaskCodeQualifierID", strTask) = False Then Return False

        End If
        'If the first trigger is blank, prompt
        If Trim(DbStr(Me("TriggerEventCodeID1"))) = "" Then
            ' At least one trigger is needed before the order check below can apply.
            SetError("The first trigger event is required.")
            Err.FieldName = "TriggerEventCodeID1"
            Return False

        End If

        'Test to see if triggers have gaps in input
        Dim strTrig As String = ""
        Dim strPrevTrig As String = ""

        ' Each filled slot needs the slot before it filled. With slot 1 required above, the filled
        ' triggers always run unbroken from 1, for example 1-2-3 but never 1-3.
        For intTrig As Integer = 2 To 5
            strTrig = ToStrISO(intTrig)
            strPrevTrig = ToStrISO(intTrig - 1)

            If Trim(DbStr(Me("TriggerEventCodeID" & strTrig))) <> "" Then
                If Trim(DbStr(Me("TriggerEventCodeID" & strPrevTrig))) = "" Then
                    SetError("Triggers must be entered in order.")
                    ' The error points at the empty earlier slot. If slots 1 and 3 are filled and
                    ' 2 is blank, the focus goes to TriggerEventCodeID2.
                    Err.FieldName = "TriggerEventCodeID" & strPrevTrig
                    Return False

                End If
            End If
        Next

        'Ensure the rule name is unique
        If Validate_FieldIsUnique("TaskReminderRules", "RuleDescription", "Rule Description") = False Then Return False

        'ensure there are no reminders tied to this rule that were generated with an different task
        If IsNewAndUncommited = False AndAlso _
                (DbStr(Me("TaskCodeID")) <> DbStr(Me.OriginalFieldValue("TaskCodeID")) Or _
                DbStr(Me("TaskCodeQualifierID")) <> DbStr(Me.OriginalFieldValue("TaskCodeQualifierID"))) Then

            ' A single matching reminder in the user's org is enough to block the change.
            If ICLADO.ExecScalar("Select top 1 * from Reminders where " & _
                     " orgid = " & SQLStr(CurrentUser.OrgID) & _
                     " and GeneratingRuleID = " & DbInt(Me("TaskReminderRuleID")), Nothing, False) IsNot Nothing Then
                'Clean up
                SetError("You cannot change the task if there are already reminders that have been generated from this rule.")
                Err.FieldName = "TaskCodeID"
                Return False

            End If
        End If

        Return True

    End Function


    Public Overrides Function Commit() As Boolean

        Dim boolTransBegun As Boolean = False
        Dim Trans As IDbTransaction = Nothing

        If IsNewAndUncommited Then

            ' New keys are the current maximum plus one, so a table whose highest ID is 41 gives
            ' the new rule 42.
            Dim intMaxKey As Integer = DbInt(ICLADO.ExecScalar("Select max(TaskReminderRuleID) as MaxKey from TaskReminderRules", Nothing, False))

            Me("TaskReminderRuleID") = intMaxKey + 1


        Else
            'Ensure that parameters for deleted/changed triggers do not remain.
            Dim strTrig As String = ""

            'Begin Transaction for safe updating
            Trans = CnGetTransaction(Connection)
            If Trans Is Nothing Then
                boolTransBegun = True
                Trans = CnBeginTransaction(Connection)
            End If

            ' Parameters belong to a trigger slot by EventNumber. When slot 3 changes or is
            ' cleared, only the rows with EventNumber 3 are deleted, and the other slots keep
            ' theirs.
            For intTrig As Integer = 1 To 5
                strTrig = ToStrISO(intTrig)

                'Now check if any parameters for this trigger need deleting.
                If Trim(DbStr(Me("TriggerEventCodeID" & strTrig))) <> Trim(DbStr(Me.OriginalFieldValueStr("TriggerEventCodeID" & strTrig))) Then
                    ICLADO.ExecNonQuery("Delete from TaskReminderRuleParameters where " & _
                                    " OrgID = " & SQLStr(CurrentUser.OrgID) & _
                                    " and TaskReminderRuleid = " & SQLInt(Me("TaskReminderRuleID")) & _
                                    " and EventNumber = " & SQLInt(intTrig), Trans, "")

                End If
            Next

        End If
        ' The base commit runs after the new key is set or the stale trigger parameters are
        ' removed.
        Dim boolOK As Boolean = False
        Try
            boolOK = MyBase.Commit()
        Finally
            If boolTransBegun AndAlso Trans.Connection IsNot Nothing Then
                If boolOK Then Trans.Commit() Else Trans.Rollback()
            End If
        End Try
        Return boolOK

    End Function


    Public Overrides Function ValidateEntryForDelete() As Boolean

        'validate for input here
        If MyBase.ValidateEntryForDelete() = False Then Return False

        Return True

    End Function


    Public Overrides Function Delete() As Boolean

        'Begin Transaction for safe updating
        Dim boolTransBegun As Boolean = False
        Dim Trans As IDbTransaction = Nothing
        Trans = CnGetTransaction(Connection)
        If Trans Is Nothing Then
            ' The flag is true only when this call opened the transaction. The commit below is
            ' then left to whichever caller opened it.
            boolTransBegun = True
            Trans = CnBeginTransaction(Connection)
        End If

        ' The ID is read before the base delete so it is at hand for the child cleanup that
        ' follows.
        Dim intRuleID As Integer = DbInt(Me("TaskReminderRuleID"))

        'This is either the only delete, or the last in a chain of deletes of child records, and/or
        'other related record within this module...so after doings its own work base.Delete
        'Commits the transaction to make updates permant.

        'Deletes rule itself
        If MyBase.Delete() = False Then Return False


        'Delete rule own rule parameters
        If ICLADO.ExecNonQuery("delete from TaskReminderRuleParameters where taskreminderruleid = " & SQLInt(intRuleID), Trans, "") = False Then
            ' A failed cleanup rolls back the shared transaction instead of leaving parameters
            ' behind.
            Trans.Rollback()
            Return False
        End If

        'change all reminders pointing to this rule to have no rule.
        If ICLADO.ExecNonQuery("UPDATE Reminders SET GeneratingRuleID = NULL WHERE GeneratingRuleID = " & SQLInt(intRuleID), Trans, "") = False Then
            ' Reminders are kept and only unlinked from the deleted rule.
            Trans.Rollback()
            Return False
        End If


        'Commit changes made here on base level
        If boolTransBegun Then Trans.Commit()

        Return True

    End Function


#End Region


End Class


#Region "Reminder Rule Enter ID Form Wrapper"
Public Class wrapReminderRuleEnterID
    'Wraps the task level form for use in VBO
    Public Sub ShowFrm()
        Try
            FormWrapper.ShowDialog(New frmReminderRuleEnterID)

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
#End Region


#Region " Form Wrapper for Reminders Forms"
''' <summary>
''' Form Wrapper so that the Reminders screens run correctly in VBO
''' </summary>
''' <remarks></remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmRemindersWrap
    'Form Wrapper for VB Objects
    Public Sub ShowFrm(ByVal ReminderCodeID As String, ByVal WorkingDateTime As Date)

        Try

            'If for some reason, null string is passed, convert it to a zero length string.
            If ReminderCodeID = Nothing Then ReminderCodeID = ""

            FormWrapper.ShowDialog(New frmReminders(FormWrapper.GetInfant, ReminderCodeID, WorkingDateTime))


        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)

        End Try
    End Sub
End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmRemindersEnterWrap
    'Form Wrapper for VB Objects
    Public Sub ShowFrm(ByVal ReminderID As Integer)

        Try
            ' A positive ID opens that reminder for editing. Zero or a negative ID opens a new
            ' reminder instead.
            If ReminderID > 0 Then

                ' The lookup is limited to the current user's org, so an ID from another org is
                ' reported as not found.
                Dim strSQLwhere As String = "OrgID = " & SQLStr(CurrentUser.OrgID) & _
                                            " AND ReminderID = " & SQLInt(ReminderID)


                Dim objRS As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Reminders", strSQLwhere, FormWrapper.GetInfant)

                ' The user is told and nothing opens, since there is no record to edit.
                If objRS Is Nothing Then
                    modMsgBox.MsgBox("The selected reminder could not be located for editing.", MsgBoxStyle.OkOnly, "Status Message")
                    Return
                End If

                Dim objModel As New mdlReminder(objRS)
                FormWrapper.ShowDialog(New frmRemindersEnter(objModel))

            Else
                'Create new reminder
                Dim objModel As New mdlReminder(ModelDataSeed.CreateEntrySeed(FormWrapper.GetInfant, "Reminders"))
                FormWrapper.ShowDialog(New frmRemindersEnter(objModel))

            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)

        End Try
    End Sub
End Class
#End Region
End Namespace
