' Applies delete and commit validation rules to infant admission and discharge records. The admit
' model refuses a delete once the admission is discharged or clinical data is found. The discharge
' model accepts only new discharges and checks required fields, the destination each disposition
' needs, the discharge time window, open discharge-planning reminders and clinical data after
' discharge. Each failed check sets an error message and Err.FieldName and returns False. Only
' when every check passes does the base class validation run.
Namespace NNM
Partial Public Class AdmissionData
    Implements IAdmit
    Partial Public Class mdlInfantAdmit
        Inherits mdlPTDataBase
        ''' <summary>
        ''' Child class specific validations on delete
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function ValidateEntryForDelete() As Boolean
            ''+++V1.0.0
            Dim wAdmitDate As DateTime
            ' Combines the separate date and time fields into one moment, so the admission state
            ' is looked up as of that exact admit date/time.
            wAdmitDate = FieldDateTime("AdmitDate", "AdmitTime")
            If InfantAsNNMInfant.AdmissionAsOf(wAdmitDate).IsDischarged Then
                SetError("The patient has been discharged from this admission so the delete is not allowed.")
                Err.FieldName = "AdmitDate"
                Return False
            End If
            Dim wOther As String
            ' With DateTime.MinValue as the cutoff, any clinical data found blocks the delete; the
            ' returned non-empty text names what was found and goes into the message.
            wOther = ClincalData(DateTime.MinValue)
            If wOther <> "" Then
                SetError(wOther & " was found so the delete is not allowed.")
                Err.FieldName = "AdmitDate"
                Return False
            End If
            ''---V1.0.0
            Return MyBase.ValidateEntryForDelete
        End Function
    End Class
    Partial Public Class mdlInfantDischarge
        Inherits mdlPTDataBase
        ''' <summary>
        ''' Parent admission that supplies the Infant, AdmitDateTime and AdmitID used by the commit
        ''' checks.
        ''' </summary>
        Private Property AdmitData As AdmissionData
        ''' <summary>
        ''' Each data class must have a constuctor to allow for binding of child data we do this
        ''' so the program can create the class as needed to support the bindings and child class data needs
        ''' </summary>
        ''' <param name="seed"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal seed As ModelDataSeed, ByVal parentObject As AdmissionData)
            MyBase.new(seed)
            AdmitData = parentObject
            ' Takes the infant from the parent so the reminder query below can use its OrgID and
            ' PatientID.
            Infant = AdmitData.Infant()
            ' Registered once per instance; the handler body does nothing.
            AddHandler AfterCommit, AddressOf Reminder_AfterCommit
        End Sub

        Private Sub Reminder_AfterCommit(sender As Object, e As ModelEventArgs)
        End Sub
        Public Overrides Function ValidateEntryForCommit() As Boolean
            'Only allow new discharge records but if the user has inserted a discharge
            If Not IsNewAndUncommited Then
                SetError("Changes to a discharge are not allowed.  You must reverse the discharge and re-enter.")
                Err.FieldName = "DischargeDate"
                Return False
            End If
            ' Required fields are checked in order, and the first missing one stops validation
            ' with its own message.
            If Not Validate_FieldIsRequired("DischargeDispositionCodeID", "Discharge Disposition") Then Return False
            If Not Validate_FieldIsRequired("DischargeDate", "Service Discharge Date") Then Return False
            If Not Validate_FieldIsRequired("DischargeTime", "Service Discharge Time") Then Return False
            If Not Validate_FieldIsRequired("DoctorIDDischarge", "Discharging Physician") Then Return False
            ' The extra filter accepts only active staff whose StaffCategory is 'D'.
            If Not Validate_FieldCodeIsActive("DoctorIDDischarge", "MedicalStaff", "MedicalStaffID", "MedicalStaffID", "Discharging Physician ID", "and StaffCategory = 'D'") Then Return False
            Dim wComparedTo As String
            ' Lower-casing makes the code match regardless of case, so "HOME" is treated like
            ' "home".
            wComparedTo = LCase(DbStr(Me("DischargeDispositionCodeID")))
            ' "home" needs no destination and "otherhosp" needs an active hospital. "ltcare",
            ' "othragncy" and "otherdept" each need their own active target, "died" needs none,
            ' and any other code is rejected.
            If wComparedTo <> "home" Then
                If wComparedTo <> "otherhosp" Then
                    If wComparedTo = "ltcare" Then
                        If Not Validate_FieldIsRequired("TransLTcareProviderID", "Long-term Care Provider") Then Return False
                        If Not Validate_FieldCodeIsActive("TransLTcareProviderID", "LongTermProviders", "LongTermProviderID", "Name", "Long-term Care Provider", "") Then Return False
                    ElseIf wComparedTo = "othragncy" Then
                        If Not Validate_FieldIsRequired("TransOtherAgencyID", "Other Agency") Then Return False
                        If Not Validate_FieldCodeIsActive("TransOtherAgencyID", "OtherAgencies", "OtherAgencyID", "Name", "Other Agency", "") Then Return False
                    ElseIf wComparedTo = "otherdept" Then
                        If Not Validate_FieldIsRequired("DischargedToDeptID", "Other Department") Then Return False
                        If Not Validate_FieldCodeIsActive("DischargedToDeptID", "Departments", "DepartmentID", "DeptName", "Other Department", "") Then Return False
                    ElseIf wComparedTo = "died" Then
                        ' No validations, this is allowed.
                    Else
                        SetError("Discharge disposition is invalid.")
                        Err.FieldName = "DischargeDispositionCodeID"
                        Return False
                    End If
                Else
                    If Not Validate_FieldIsRequired("HospitalIDTransferedTo", "Other Hospital") Then Return False
                    If Not Validate_FieldCodeIsActive("HospitalIDTransferedTo", "Hospitals", "HospitalID", "Name", "Other Hospital", "") Then Return False
                End If
            End If
            Dim wTimeNow As DateTime
            ' Uses the database server's clock rather than the local machine's clock for the
            ' future-time check.
            wTimeNow = ICLADO.SQLServerDateTime()
            'Make a date time for comparison from the passed date off the modal
            Dim wDateTime As DateTime
            wDateTime = DbDateTimeCombine(Me("DischargeDate"), Me("DischargeTime"))
            If Me.IsInterfaceMode Then
                ' Interface mode allows one hour of slack; with server time 10:00, a discharge at
                ' 10:45 passes but one at 11:15 fails.
                wTimeNow = DateAdd(Microsoft.VisualBasic.DateInterval.Hour, 1, wTimeNow)
            End If
            If wDateTime > wTimeNow Then
                SetError("Discharge date/time cannot be later than the current date/time.")
                Err.FieldName = "DischargeDate"
                Return False
            End If
            ' A discharge exactly at the admit time is rejected, so it must be strictly later.
            If wDateTime <= AdmitData.AdmitDateTime() Then
                SetError("Discharge date/time must be later than the admit date/time which is " & AdmitData.AdmitDateTime.Value.ToStrISODateTimeFmt & ".")
                Err.FieldName = "DischargeDate"
                Return False
            End If

            Dim wRets As Object
            Dim wOther As String
            ' The reminder check runs only when this configuration item converts to True.
            If CBool(NNMConfig.NNMConfigItem("RequireTasksForDischarge")) = True Then
                ' Any reminder row for this admission that is not completed, not marked not needed
                ' and flagged as discharge planning returns a value and blocks the discharge.
                wRets = ICLADO.ExecScalar("Select top 1 * from Reminders  where OrgID = " & SQLStr(Me.Infant.OrgID) & " And PatientID = " & SQLInt(Me.Infant.PatientID) &
                                                   " And AdmitID = " & SQLInt(AdmitData.AdmitID()) &
                                                   " And CompletionDate is null and NotNeeded = 0 and DischargePlanningTask <> 0", Nothing, False)
                If Not wRets Is Nothing Then
                    SetError("One or more open discharge planning reminders were found.   These must be completed, marked as 'Not Needed' or deleted.")
                    Err.FieldName = "DischargeDate"
                    Err.Title = "Open Discharge Reminders"
                    Return False
                End If
            End If
            ' Rejects the discharge when clinical data is dated after the discharge moment.
            wOther = ClincalDataAfter(wDateTime)
            If wOther <> "" Then
                SetError(wOther & " was found which Is after the discharge Date/time. Cannot proceed With the discharge.")
                Err.FieldName = "DischargeDate"
                Return False
            End If
            ' Base class validations run only after all discharge-specific checks have passed.
            Return MyBase.ValidateEntryForCommit
        End Function
    End Class
End Class
End Namespace
