Imports Garvefen.NNM.Reminders


Namespace NNM


''' <summary>
''' One special lab/exam entry for the infant's active admission; its LabName can fulfill a "Special
''' lab/exam" reminder.
''' </summary>
Public Class mdlSpecialExam
    Inherits mdlPTDataBase

    
    Public Sub New(ByVal seed As ModelDataSeed)

        MyBase.New(seed)

        'make sure fulfillment events are handled
        Dim Sub1 As New SpecialExamReminderFulfillmentEventSubscriber(Me, "Special lab/exam", "LabName", "LabName", "ReminderIDFullfilled", Nothing, "UpdatedBY", "DataDate", "DataTime", Nothing)


    End Sub


    ''' <summary>
    ''' Normal and Positive start unset (null) instead of taking a default value.
    ''' </summary>
    Protected Overrides Sub SetDefaultValues()
        MyBase.SetDefaultValues()
        Me("Normal") = Nothing
        Me("Positive") = Nothing


    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which sets the error shown to the user.
    ''' </summary>
    Public Overrides Function ValidateEntryForCommit() As Boolean

        If Not MyBase.ValidateEntryForCommit() Then
            Return False
        End If

        If Not Validate_FieldIsRequired("DataDate", "Exam Date") Then
            Return False
        End If

        If Not Validate_FieldIsRequired("DataTime", "Exam Time") Then
            Return False
        End If

        If Not Validate_FieldIsRequired("LabName", "Lab/Exam") Then
            Return False
        End If

        'data cannot be in the future
        If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) > GenericADO.SQLServerDateTime(Me.Connection) Then
            ' Compared against the database server's clock, so a workstation clock that is off
            ' does not change the result.
            SetError("Error Message", "Date/Time cannot be in the future.", "DataDate")
            Return False
        End If

        'data must come after birth
        If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.BirthDateTime Then
            SetError("Error Message", "Date/Time cannot be prior to the birth date/time, which is: " & ToStrISODateTimeFmt(Me.Infant.BirthDateTime.Value) & ".", "DataDate")
            Return False
        End If

        'data must come after admit
        If Me.IsNewAndUncommited OrElse Me.IsInterfaceMode Then
            'note that this is only done when the entry is new or the software is in a special interface mode (as opposed to when the record
            '  is being edited).  Failing to enforce this condition when being edited would result in user annoyance on large databases that contain incompleted entries
            '  that are put in before this condition was introduced. 
            If GenericADO.DbDateTimeCombine(Me("DataDate"), Me("DataTime")) < Me.Infant.ActiveAdmission.AdmitDateTime Then
                SetError("Error Message", "Date/Time cannot be prior to the admit date/time, which is: " & ToStrISODateTimeFmt(Me.Infant.ActiveAdmission.AdmitDateTime) & ".", "DataDate")
                Return False
            End If
        End If

        'user cannot change the lab/exam name if this lab/exam fulfilled a reminder (would cause mismatch)

        If Not Me.IsNewAndUncommited AndAlso (Me.FieldStr("LabName") <> Me.OriginalFieldValueStr("LabName")) AndAlso Not Me.FieldIsNull("ReminderIDFullfilled") Then
            SetError("Error", "This lab/exam fulfilled a reminder.  As a result, the lab/exam type cannot be changed.  Delete this lab/exam and re-enter if a change in lab/exam type is required.", "LabName")
            Return False
        End If

        'specialexam cannot be duplicated
        If Not Validate_FieldsAreUnique("An entry already exists for this date and time.", New String() {"OrgID", "PatientID", "AdmitID", "DataDate", "DataTime"}) Then
            Return False
        End If

        'replace null comment with empty string
        If Me.FieldIsNull("Comments") Then Me("Comments") = ""

        Return True
    End Function


    Public Overrides Function Commit() As Boolean

        'set defaults
        SetCommonValues()

        Return CommitEntryWithManualID("LabID")

    End Function

End Class

End Namespace
