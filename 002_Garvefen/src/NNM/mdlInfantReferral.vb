' Model for one infant referral row, tied to the infant passed in and to that infant's active
' admission. The constructor registers the model for reminder fulfillment, naming the referral,
' description, support service and fulfillment columns. ValidateEntryForCommit runs the base
' checks and then the referral rules in order, stopping at the first failure with an error and a
' field name set. Commit fills the common values and saves inside a transaction.
' ReferralDescription is served through the indexer from the support service name, which
' ReferralGeneralDesc looks up and caches.
Namespace NNM
    Public Class mdlInfantReferral
        Inherits mdlPTDataBase
        Private _AdmitData As AdmissionData
        Public Sub New(ByVal seed As ModelDataSeed, ByVal parentObject As NNMInfant)
            Call MyBase.New(seed)
            Infant = parentObject
            _AdmitData = Infant.ActiveAdmission
            Call Reminders.ReminderEventSubscriber.AddReminderFulfillmentEventSubscriber(Me, "Referral", "ReferralDescription", "SupportServiceID", "ReminderIDFullfilled", "UpdatedBy", "UpdatedOn", Nothing)
        End Sub

        Default Public Overrides Property Field(ByVal FieldName As String) As Object
            Set(value As Object)
                ' Every assignment goes to the base class; no field is intercepted on write.
                Select Case FieldName.ToLower
                    Case Else
                        MyBase.Field(FieldName) = value
                End Select
            End Set
            Get
                ' Names are matched lower-cased, so "ReferralDescription" in any casing is
                ' computed here rather than read from the row.
                Select Case FieldName.ToLower
                    Case "referraldescription"
                        Return IfStr(ReferralGeneralDesc <> "", ReferralGeneralDesc, "")
                    Case Else
                        Return MyBase.Field(FieldName)
                End Select
            End Get
        End Property

        Public Overrides Function ValidateEntryForCommit() As Boolean

            If MyBase.ValidateEntryForCommit() = False Then Return False
            ' Only rows that are already saved get this check. If the stored row had fulfilled a
            ' reminder, a changed support service is refused, as the error message explains.
            If IsNewAndUncommited = False Then
                If DbStr(Field("SupportServiceID")) <> DbStr(OriginalFieldValue("SupportServiceID")) Then
                    If Not OriginalFieldValueIsNull("ReminderIDFullfilled") Then
                        Call SetError("Since this referral fullfilled a reminder, you cannot change the Referred For.  If the Referred For is incorrect, please delete and re-enter the referral.")
                        Err.FieldName = "SupportServiceID"
                        Return (False)
                    End If
                End If
            End If

            If Not Validate_FieldIsRequired("SupportServiceID", "Referred For") Then Return False

            ' At least one of organization or physician is required; the error is attached to
            ' SupportServiceID.
            If IsDBNull(Field("LongTermProviderID")) And IsDBNull(Field("DoctorID")) Then
                Call SetError("Referred To must be entered.")
                Err.FieldName = "SupportServiceID"
                Return (False)
            End If
            ' Fails only when exactly one of the pair is set: a duration of 3 with no units is an
            ' error, while both set or both empty pass.
            If (Not IsDBNull(Field("TimeDuration")) Or Not IsDBNull(Field("TimeUnits"))) AndAlso (IsDBNull(Field("TimeDuration")) Or IsDBNull(Field("TimeUnits"))) Then
                Call SetError("Timeframe and Time Units must be entered if either is entered.")
                Err.FieldName = "TimeDuration"
                Return (False)
            End If
            If Not IsDBNull(Field("ApptDate")) Then
                ' The date alone is checked against BirthDate first. If a time is also given, date
                ' and time are combined and checked against BirthDateTime, so a same-day
                ' appointment before the birth time still fails.
                Dim dtFieldDate = Me.FieldDate("ApptDate")

                If dtFieldDate < CType(Infant, NNMInfant).BirthDate Then
                    Call SetError("Appointment date cannot be prior to the birth date which is " & ToStrISODateFmt(CType(Infant, NNMInfant).BirthDate.Value))
                    Err.FieldName = "ApptDate"
                    Return (False)
                End If

                If Not IsDBNull(Field("ApptTime")) Then
                    dtFieldDate = NDDateTime.DateAndTime(Me.FieldDate("ApptDate"), Me.FieldDate("ApptTime"))

                    If dtFieldDate < CType(Infant, NNMInfant).BirthDateTime Then
                        Call SetError("Appointment date cannot be prior to the birth date/time which is " & ToStrISODateTimeFmt(CType(Infant, NNMInfant).BirthDateTime.Value))
                        Err.FieldName = "ApptDate"
                        Return (False)
                    End If
                End If
            Else
                ' A time entered without a date is rejected.
                If Not IsDBNull(Field("ApptTime")) Then
                    Call SetError("Appointment date must be entered if appointment time is entered.")
                    Err.FieldName = "ApptDate"
                    Return (False)
                End If
            End If
            ' Code activity checks run last, and the physician and organization are checked only
            ' when a value is present.
            If Not Validate_FieldCodeIsActive("SupportServiceID", "SupportServices", "SupportServiceID", "Name", "Referred For (Support Service)", "") Then Return False
            If Not IsDBNull(Field("DoctorID")) Then
                If Not Validate_FieldCodeIsActive("DoctorID", "MedicalStaff", "MedicalStaffID", "FullNameFirstMiddleLast", "Physician Referred To", "") Then Return False
            End If
            If Not IsDBNull(Field("LongTermProviderID")) Then
                If Not Validate_FieldCodeIsActive("LongTermProviderID", "LongTermProviders", "LongTermProviderID", "Name", "Organization Referred To", "") Then Return False
            End If
            Return (True)
        End Function

        Public Overrides Function Commit() As Boolean
            Call SetCommonValues()
            Dim InTrans As Boolean = False
            Dim Trans As IDbTransaction = Nothing
            ' The InTrans and Trans values set by TransOpenChk are passed to TransCommitChk after
            ' the save.
            TransOpenChk(InTrans, Trans)
            Commit = CommitEntryWithManualID("InfantReferralID")
            TransCommitChk(InTrans, Trans)
        End Function

        Protected Overrides Sub SetDefaultValues()
            ' Base defaults are applied first, then the values below are set on top of them.
            Call MyBase.SetDefaultValues()
            'Set defaults in here.
            Field("ReferenceID") = 0
            Field("ApptMade") = 0
            Field("ApptKept") = 0
            Field("ReferralOrder") = 1
            Field("ReferralType") = "ID"
        End Sub

        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete Then Return False
            Return True
        End Function

        Public Overrides Function Delete() As Boolean
            Dim Trans As IDbTransaction = Nothing, TransOpen As Boolean = False
            ' Joins a transaction already open on the connection. Only a transaction begun here is
            ' committed or rolled back here, so a caller's transaction is left to that caller.
            Trans = CnGetTransaction(Connection)
            If Trans Is Nothing Then TransOpen = True : Trans = CnBeginTransaction(Connection)
            If Not MyBase.Delete Then
                If TransOpen Then Trans.Rollback()
                Return False
            End If
            If TransOpen Then Trans.Commit()
            Return True
        End Function

        Public ReadOnly Property ReferralGeneralDesc As String
            Get
                ' Static locals in an instance property are kept per instance, so the name is
                ' queried again only when SupportServiceID differs from the last ID looked up.
                Static LastFk As String = "", Res As String = ""
                If LastFk <> FieldStr("SupportServiceID") Then
                    Dim Sql As New Text.StringBuilder
                    Sql.AppendLine(" SELECT Name ")
                    Sql.AppendLine(" FROM   SupportServices ")
                    Sql.AppendLine(" WHERE  SupportServiceID = " & SQLStr(FieldStr("SupportServiceID")))
                    Res = DbStr(ExecScalar(Connection, Sql.ToString, CnGetTransaction(Connection), False, 30))
                    LastFk = FieldStr("SupportServiceID")
                End If
                Return Res
            End Get
        End Property

    End Class
End Namespace
