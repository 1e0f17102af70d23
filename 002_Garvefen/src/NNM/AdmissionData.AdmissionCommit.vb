' Deletes, validates and saves an infant admission together with its dependent records: department
' stays, location histories, admit history text, discharge information, vitals, reminders and
' per-date admission data. Admission_Delete validates every dependent for deletion before touching
' anything, then deletes them all inside one transaction. Admission_ValidateForCommit must run
' before Admission_Commit. It writes nothing; it decides which department stay, location history
' and admission-data-for-date entries to add, update or delete and keeps that plan in _DeptStay,
' _DeptStaysToDelete, _LocHist, _LocHistsToDelete and _ADFDsToDelete. Admission_Commit then writes
' the plan in a transaction. A model failure that carries an error returns False with Err set; a
' failure without one throws, which rolls back and sets Infant.ActiveAdmission back to Me.
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Drawing.Design
Imports C1.Win.C1TrueDBGrid
Imports Infragistics.Win.UltraWinTree
Imports Garvefen.NNM.Reminders


Namespace NNM
Partial Public Class AdmissionData
    Implements IAdmit



#Region "Public Propeties"

#End Region
#Region "Public Methods"

    ''' <summary>
    ''' Works in two phases. First every dependent is validated for deletion, so any refusal returns
    ''' False with Err wrapped and nothing written. Then all deletes run in one transaction, and
    ''' True is returned only after trn.Commit.
    ''' </summary>
    Public Function Admission_Delete() As Boolean
        If Not InfantAdmitModel.ValidateEntryForDelete() Then
            Err = New ErrNNMInfant(InfantAdmitModel.Err, "InfantAdmit")
            Return False
        End If

        ' Each stay is bound to this admission and told to skip the last-stay and only-stay
        ' checks, because every stay of the admission goes at once; the not-discharged check stays
        ' on.
        For Each DptStay As mdlInfantDepartmentStay In DepartmentStays
            DptStay.WorkingAdmission = Me
            DptStay.SkipLastDeptStayCheck = True
            DptStay.SkipDischargeCheck = False ' Don't skip not discharged test
            DptStay.SkipOnlyDeptStayCheck = True

            If Not DptStay.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(DptStay.Err, "InfantDepartmentStay")
                Return False
            End If
        Next

        ' Location histories get the same treatment as the stays: last and only checks skipped,
        ' discharge check kept.
        For Each LocHist As mdlLocationsHistory In LocationsHistories
            LocHist.WorkingAdmission = Me
            LocHist.SkipLastLocHistCheck = True
            LocHist.SkipDischargeCheck = False
            LocHist.SkipOnlyLocHistCheck = True
            If Not LocHist.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(LocHist.Err, "LocationsHistory")
                Return False
            End If
        Next

        Dim AdmTxtModel As mdlAdmitHistoryText = Nothing
        ' Looks up the admit history text for this OrgID, PatientID and AdmitID; no row is
        ' acceptable, in which case AdmTxtModel stays Nothing and is skipped again in the delete
        ' phase.
        Dim strWhere As String = " OrgID = " & _
            GenericADO.SQLStr(OrgID) & _
            " and PatientID = " & _
            GenericADO.SQLInt(PatientID) & _
            " and AdmitID = " & GenericADO.SQLDbl(AdmitID)
        Dim seed As ModelDataSeed
        seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("AdmitData", strWhere, Infant)
        If seed IsNot Nothing Then
            AdmTxtModel = New mdlAdmitHistoryText(seed)
            If Not AdmTxtModel.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(AdmTxtModel.Err, "AdmitHistoryText")
                Return False
            End If

        End If

        If DischargeInformationModel IsNot Nothing Then
            If Not DischargeInformationModel.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(DischargeInformationModel.Err, "DischargeInformation")
                Return False
            End If
        End If
        ' The combined admit date and time decides how vitals are handled. If it differs from the
        ' birth date-time, the vitals row at exactly that time belongs to the admission and is
        ' deleted. If it equals the birth date-time, that row is kept as birth vitals instead.
        Dim AdmitDateTime As DateTime = GenericADO.DbDateTimeCombine(AdmitDate, AdmitTime)
        Dim VitalsForDeleteModel As mdlNNMVitals = Nothing
        Dim NewVitals As mdlNNMVitals = Nothing
        Dim VitalSeed As ModelDataSeed
        Dim WhereClause As String
        ' The admission was not at birth, so vitals recorded at the admit moment are queued for
        ' deletion with the delete-date check skipped.
        If AdmitDateTime <> Infant.BirthDateTime Then
            WhereClause = " OrgID = " & _
                       GenericADO.SQLStr(Infant.OrgID) & _
                       " and PatientID = " & _
                       GenericADO.SQLInt(Infant.PatientID) & _
                       " and DataDate + DataTime = " & GenericADO.SQLDateTime(AdmitDateTime, True)

            VitalSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Vitals", WhereClause, Infant)
            If VitalSeed IsNot Nothing Then
                VitalsForDeleteModel = New mdlNNMVitals(VitalSeed)
                VitalsForDeleteModel.Validate_SkipDeleteDateCheck = True
                If Not (VitalsForDeleteModel.ValidateEntryForDelete) Then
                    Err = New ErrNNMInfant(VitalsForDeleteModel.Err, "Vitals")
                    Return False
                End If
            End If

        Else
            'Does NewVitals(birth vitals) exist at the admit date&time?
            WhereClause = " OrgID = " & _
                      GenericADO.SQLStr(Infant.OrgID) & _
                      " and PatientID = " & _
                      GenericADO.SQLInt(Infant.PatientID) & _
                      " and DataDate + DataTime = " & GenericADO.SQLDateTime(AdmitDateTime, True)
            ' The row at the birth moment doubles as admit vitals. It is rewritten as birth-only
            ' vitals, with Weight and WorkingWeight from BirthWeight, validated for commit with
            ' the duplicate and admit-date checks skipped, and committed after the admission is
            ' gone.
            VitalSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Vitals", WhereClause, Infant)
            If VitalSeed IsNot Nothing Then
                NewVitals = New mdlNNMVitals(VitalSeed)
                NewVitals("Weight") = Infant.BirthWeight.Value
                NewVitals("WorkingWeight") = Infant.BirthWeight.Value
                NewVitals.IsBirthVitals = True
                NewVitals.IsAdmitVitals = False
                NewVitals.Validate_SkipDuplicateCheck = True 'Skip when also birth vitals existing
                NewVitals.Validate_SkipAdmitDateCheck = True
                If Not NewVitals.ValidateEntryForCommit Then
                    Err = New ErrNNMInfant(NewVitals.Err, "Vitals")
                    Return False
                End If
            End If
        End If

        ' Reminders raised for this AdmitID are collected once and reused by the delete loop, so
        ' the same set that validated is the set deleted.
        Dim RemindersToDelete As mstReminders = ReminderFulfillment.FindAdmitReminders(Infant, GenericADO.DbInt(AdmitID))
        For Each [Rem] As mdlReminder In RemindersToDelete
            If Not [Rem].ValidateEntryForDelete Then
                Err = New ErrNNMInfant([Rem].Err, "Reminders")
                Return False
            End If
        Next
        For Each AdmDtF As mdlAdmissionDataForDate In AdmissionDataForDates
            If Not AdmDtF.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(AdmDtF.Err, "AdmissionDataForDate")
                Return False

            End If
        Next

        ' The transaction opens only after every validation has passed. Each model error rolls
        ' back and returns False. A Delete that fails without an error throws, and the Catch rolls
        ' back.
        Dim trn As IDbTransaction = ICLADO.CnBeginTransaction
        Try

            If Not InfantAdmitModel.Delete Then
                If InfantAdmitModel.HasError Then
                    trn.Rollback()
                    Err = New ErrNNMInfant(InfantAdmitModel.Err, "InfantAdmitModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in deleting an InfantAdmitModel entry but no error was returned by the model.")
                End If
            End If
            ' Loops on CurrentEntry until Count reaches zero, so it ends only when each successful
            ' Delete removes the current entry from DepartmentStays; the same pattern is used for
            ' the other collections below.
            While DepartmentStays.Count <> 0
                Dim DptStayModel As mdlInfantDepartmentStay = CType(DepartmentStays.CurrentEntry, mdlInfantDepartmentStay)
                If Not DptStayModel.Delete Then
                    If DptStayModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(DptStayModel.Err, "DepartmentStayModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a DepartmentStayModel but no error was returned by the model.")
                    End If
                End If
            End While
            While LocationsHistories.Count <> 0
                Dim LocHistModel As mdlLocationsHistory = CType(LocationsHistories.CurrentEntry, mdlLocationsHistory)
                If Not (LocHistModel.Delete) Then
                    If LocHistModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(LocHistModel.Err, "LocationHistoryModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a LocationHistoryModel but no error was returned by the model.")
                    End If

                End If
            End While
            If AdmTxtModel IsNot Nothing Then
                If Not AdmTxtModel.Delete Then
                    If AdmTxtModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(AdmTxtModel.Err, "AdmitHistoryTextModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting an AdmitHistoryTextModel entry but no error was returned by the model.")
                    End If

                End If
            End If

            If DischargeInformationModel IsNot Nothing Then
                If Not DischargeInformationModel.Delete Then
                    If DischargeInformationModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(DischargeInformationModel.Err, "DischargeInformationModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting an DischargeInformationModel entry but no error was returned by the model.")
                    End If

                End If
            End If

            If VitalsForDeleteModel IsNot Nothing Then
                If Not VitalsForDeleteModel.Delete Then
                    If VitalsForDeleteModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(VitalsForDeleteModel.Err, "Vitals")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a VitalsForDeleteModel but no error was returned by the model.")
                    End If
                End If
            End If

            'update reminders
            While RemindersToDelete.Count <> 0

                Dim RemModel As mdlReminder = CType(RemindersToDelete.CurrentEntry, mdlReminder)
                If Not RemModel.Delete Then
                    If RemModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(RemModel.Err, "ReminderModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a Reminder entry but no error was returned by the model.")
                    End If

                End If
            End While

            'update infant datafordate
            While AdmissionDataForDates.Count <> 0
                Dim ADFDModel As mdlAdmissionDataForDate = CType(AdmissionDataForDates.CurrentEntry, mdlAdmissionDataForDate)
                If Not ADFDModel.Delete Then
                    If ADFDModel.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(ADFDModel.Err, "AdmissionDataForDateModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a AdmissionDataForDateModel but no error was returned by the model.")
                    End If

                End If
            End While

            ' ActiveAdmission is Nothing only while the birth vitals commit. Every later exit
            ' (commit failure, success, or exception) sets it back to Me.
            Infant.ActiveAdmission = Nothing
            If NewVitals IsNot Nothing Then
                If Not NewVitals.Commit Then
                    ' We do not revert the Infant.ActiveAdmission for the rollback err
                    Infant.ActiveAdmission = Me
                    If NewVitals.HasError Then
                        trn.Rollback()
                        Err = New ErrNNMInfant(NewVitals.Err, "Vitals")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a Vitals entry but no error was returned by the model.")
                    End If
                End If
            End If

            Infant.ActiveAdmission = Me
            trn.Commit()
            Return True
        Catch ex As Exception
            trn.Rollback()
            Infant.ActiveAdmission = Me
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Validates an add or edit of the admission and plans its dependent writes without saving
    ''' anything. AuxData supplies DepartmentID and CurrentLocation1ID/2ID. The planned entries are
    ''' left in the private fields that Admission_Commit reads.
    ''' </summary>
    Public Function Admission_ValidateForCommit(ByVal AuxData As AuxilaryDataObj) As Boolean
        ' Cleared so that a True result never carries an error left by an earlier call.
        Err = Nothing

        ''''''''''''''''''''''''''''''''''''''''''''
        ' Refresh current data in case other module has changed anything
        Me.DepartmentStays.Requery()
        Me.LocationsHistories.Requery()
        Me.AdmissionDataForDates.Requery()
        ''''''''''''''''''''''''''''''''''''''''''''

        If Not Me.InfantAdmitModel.ValidateEntryForCommit() Then
            Err = New ErrNNMInfant(Me.InfantAdmitModel.Err, "InfantAdmitModel")
            Return False
        End If

        '   - Don't save anything on the vitals until the commit, including the 
        '     Department stay and location histories.
        '   - Load all of it into memory, make sure it all validates

        Dim DateChanged As Boolean = False
        ' Now_AdmitDateTime holds the edited values. Then_AdmitDateTime differs from it only for
        ' an existing admission whose date or time field changed; it then holds the original
        ' values. Example: original 10 Mar 08:00 edited to 12 Mar 09:30 gives DateChanged True,
        ' Then = 10 Mar 08:00 and Now = 12 Mar 09:30.
        Dim Now_AdmitDateTime As Date = GenericADO.DbDateTimeCombine(Me.InfantAdmitModel.Item("AdmitDate"), _
                                                                 Me.InfantAdmitModel.Item("AdmitTime"))
        ''''''''''''''''''''''''''''''''''''
        ' Determine if Dates/Times changed
        Dim Then_AdmitDateTime As Date = Now_AdmitDateTime
        If Me.InfantAdmitModel.IsNewAndUncommited = True Then
            DateChanged = False
        Else
            If Me.InfantAdmitModel.FieldDate("AdmitDate") <> Me.InfantAdmitModel.OriginalFieldValueDate("AdmitDate") Or _
                    Me.InfantAdmitModel.FieldStr("AdmitTime") <> Me.InfantAdmitModel.OriginalFieldValueStr("AdmitTime") Then
                DateChanged = True
                Then_AdmitDateTime = GenericADO.DbDateTimeCombine(Me.InfantAdmitModel.OriginalFieldValueDate("AdmitDate"), _
                                                              Me.InfantAdmitModel.OriginalFieldValueStr("AdmitTime"))
            Else
                DateChanged = False
            End If
        End If

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Section among department stays that 
        ' we have a departure date for.
        Me._DeptStay = Me.FirstDepartmentStay

        Me._DeptStaysToDelete = New List(Of mdlInfantDepartmentStay)

        If Me._DeptStay Is Nothing Then

            '''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' No department stays at all!??
            Me._DeptStay = Me.DepartmentStays.NewEntry

        ElseIf DateChanged AndAlso (Now_AdmitDateTime >= Then_AdmitDateTime) Then

            Dim Done As Boolean = False

            Me.DepartmentStays.MoveFirst()
            Me._DeptStay = Me.DepartmentStays.CurrentEntry

            Do Until Done
                '''''''''''''''''''''''''''''
                ' Without terminator date, we're done!
                If Not Information.IsDBNull(Me._DeptStay("DateEnded")) Then
                    If Now_AdmitDateTime >= GenericADO.DbDateTimeCombine(Me._DeptStay("DateEnded"), Me._DeptStay("TimeEnded")) Then

                        '''''''''''''''''''''''''''''''''''
                        ' Stays that ended before our
                        Me._DeptStaysToDelete.Add(Me._DeptStay)
                        Me.DepartmentStays.MoveNext()
                        Me._DeptStay = Me.DepartmentStays.CurrentEntry
                    Else
                        Done = True
                    End If
                Else
                    Done = True
                End If

            Loop

        Else
            ' No change in admit date - Don't delete dept stays
            ' This stay will simply get updated.
        End If
        ' Whichever stay was chosen (new, first, or first surviving) takes the department from
        ' AuxData and starts at the admit date and time.
        Me._DeptStay.Item("DepartmentID") = AuxData.FieldStr("DepartmentID")
        Me._DeptStay.Item("DateStarted") = Me.InfantAdmitModel.Item("AdmitDate")
        Me._DeptStay.Item("TimeStarted") = Me.InfantAdmitModel.Item("AdmitTime")

        Me._DeptStay.SkipLastDeptStayCheck = True
        Me._DeptStay.WorkingAdmission = Me

        If Not Me._DeptStay.ValidateEntryForCommit Then
            Err = New ErrNNMInfant(Me._DeptStay.Err, "InfantDepartmentStay")
            Return False
        End If
        ' Stays queued for removal must pass delete validation now, so Admission_Commit can delete
        ' them without further checks.
        For Each DptStay As mdlInfantDepartmentStay In _DeptStaysToDelete
            DptStay.SkipLastDeptStayCheck = True
            DptStay.SkipOnlyDeptStayCheck = True
            DptStay.SkipDischargeCheck = False
            DptStay.WorkingAdmission = Me
            If Not DptStay.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(DptStay.Err, "InfantDepartmentStay")
                Return False
            End If
        Next

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Deal with the admission data for dates
        Dim DateOfExistingAdmissionDataForDate As Boolean = False
        Dim ADFD As mdlAdmissionDataForDate = Nothing
        Dim Then_DateAdmitDataForDate As Date = Then_AdmitDateTime.Date

        '   - Update AdmissionDateForDate, if it exists
        If Me.AdmissionDataForDates.Count > 0 Then
            Me.AdmissionDataForDates.MoveFirst()
            ADFD = Me.AdmissionDataForDates.CurrentEntry
        End If

        If ADFD Is Nothing Then
            DateOfExistingAdmissionDataForDate = False
        ElseIf GenericADO.DbDate(ADFD("DataDate")) = Then_DateAdmitDataForDate Then
            DateOfExistingAdmissionDataForDate = True
        Else
            DateOfExistingAdmissionDataForDate = False
        End If

        ''''''''''''''''''''''''''''''''''''''''''
        ' These AdmissionDataForDates are to be deleted due to 
        ' an earlier AdmitDate change
        Me._ADFDsToDelete = New List(Of mdlAdmissionDataForDate)


        Dim AddNewADFD As Boolean = False
        ' For a new admission, any entry already dated on AdmitDate for this infant is queued for
        ' deletion, and a fresh entry is always created for the admit day.
        If Me.InfantAdmitModel.IsNewAndUncommited = True Then
            '''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Check to be sure we don't have an ADFD on this
            ' this day from a previous admission
            Dim TempSeed As ModelDataSeed
            Dim strWhere As String = " OrgID = " & _
                                     GenericADO.SQLStr(Me.Infant.OrgID) & _
                                     " and PatientID = " & _
                                     GenericADO.SQLInt(Me.Infant.PatientID) & _
                                     " and DataDate = " & _
                                     GenericADO.SQLDate(Me.AdmitDate, True)

            TempSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("AdmissionDataForDate", strWhere, Me.Infant)
            If TempSeed IsNot Nothing Then
                ADFD = New mdlAdmissionDataForDate(TempSeed)
                ' Old AdmissionDataForDate
                Me._ADFDsToDelete.Add(ADFD)

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Just throw it out and create another new ADFD.
            End If

            ' Create new AddmissionDataForDate
            ADFD = Me.AdmissionDataForDates.NewEntry
            AddNewADFD = True

        Else ' Existing admission, not new and uncommitted
            ' The admit date stayed or moved earlier. A new entry is made unless the first entry
            ' matches the original date. In that case ADFD is that existing entry and AddNewADFD
            ' is still True, so the fill step below overwrites its doctor, resident and DataDate
            ' from the admission.
            If Me.AdmitDate <= Then_DateAdmitDataForDate Then
                '''''''''''''''''''''''''''''''''''''''''''''''''
                ' New Admit Date is on or before
                ' our dataDate ADFD
                If Not DateOfExistingAdmissionDataForDate Then
                    ''''''''''''''''''''''''''''''''''''''''''''''''''
                    '  Don't have a matching ADFD, so add a new one
                    ADFD = Me.AdmissionDataForDates.NewEntry
                    AddNewADFD = True
                Else
                    ''''''''''''''''''''''''''''''''''''''''''''''''
                    ' WE HAVE AN EXISTING MATCHING ADFD
                    ' AND THERE'S NO NEED TO DELETE ANY
                    ' EXTERIOR ADFD's
                    AddNewADFD = True
                End If
            Else
                ' Delete all ADFD changes and add a new one
                For Each TempADFD As mdlAdmissionDataForDate In Me.AdmissionDataForDates
                    Dim AdmitD As Date = GenericADO.DbDate(TempADFD("DataDate"))
                    If AdmitD <= Me.AdmitDate Then
                        Me._ADFDsToDelete.Add(TempADFD)
                    End If
                Next

                ''''''''''''''''''''''''''''
                ' Add another new ADFD
                ADFD = Me.AdmissionDataForDates.NewEntry
                AddNewADFD = True
            End If

        End If

        ' Fill in the entry from the admission
        If AddNewADFD = True Then
            ' The admitting doctor becomes the primary doctor for the day, and DataDate is set to
            ' the admit date.
            ADFD("DoctorIDPrimary") = Me.InfantAdmitModel.Item("DoctorIDAdmit")
            ADFD.Item("ResidentID") = Me.InfantAdmitModel.Item("ResidentID")
            ADFD.Item("DataDate") = Me.InfantAdmitModel.Item("AdmitDate")
        End If

        ADFD.WorkingAdmission = Me
        If ADFD.ValidateEntryForCommit() = False Then
            Err = New ErrNNMInfant(ADFD.Err, "AdmissionDataForDateModel")
            Return False
        End If

        ' After the gap fill runs over the collection, only entries that are new or changed are
        ' validated; the same filter picks what Admission_Commit saves.
        FillGapsInAdmissionDataForDates(Me.AdmissionDataForDates)

        For Each GapADFD As mdlAdmissionDataForDate In Me.AdmissionDataForDates
            If GapADFD.IsNewAndUncommited Or GapADFD.HasChanges Then
                GapADFD.WorkingAdmission = Me
                If Not GapADFD.ValidateEntryForCommit() Then
                    Err = New ErrNNMInfant(GapADFD.Err, "AdmissionDataForDate")
                    Return False
                End If
            End If
        Next

        ' Queued entries must validate for deletion here, since Admission_Commit deletes them
        ' without validating again.
        For Each DelADFD As mdlAdmissionDataForDate In Me._ADFDsToDelete
            If Not DelADFD.ValidateEntryForDelete() Then
                Err = New ErrNNMInfant(DelADFD.Err, "AdmitDataForDate")
                Return False
            End If
        Next

        '''''''''''''''''''''''''''''
        '''''''''''''''''''''''''''''
        '  LOCATION HISTORY
        Dim LocHistTempDataChanged As Boolean = False

        ' True when AuxData carries at least one current location, which is what makes a location
        ' history entry worth writing.
        If Not AuxData.FieldIsNull("CurrentLocation1ID") Or Not AuxData.FieldIsNull("CurrentLocation2ID") Then
            LocHistTempDataChanged = True
        End If

        Dim LocHistTempDateChanged As Boolean = False
        Me._LocHist = Nothing
        If Me.LocationsHistories.Count > 0 Then
            Me.LocationsHistories.MoveFirst()
            Me._LocHist = Me.LocationsHistories.CurrentEntry
        End If

        ' Despite its name, this flag is True when the first location history sits exactly at the
        ' original admit date-time, that is, when it is the admission's opening entry.
        If Me._LocHist Is Nothing Then
            LocHistTempDateChanged = False
        Else
            If GenericADO.DbDateTimeCombine(Me._LocHist.Item("DataDate"), _
                                            Me._LocHist.Item("DataTime")) = Then_AdmitDateTime Then
                LocHistTempDateChanged = True
            Else
                LocHistTempDateChanged = False
            End If
        End If

        Me._LocHistsToDelete = New List(Of mdlLocationsHistory)

        Dim AddNewLocHist As Boolean = False
        ' For a new admission, an entry is created when either location is required by
        ' configuration or AuxData supplies a location.
        If Me.InfantAdmitModel.IsNewAndUncommited = True Then
            If CBool(NNMConfig.NNMConfigItem("Location1Required")) Or
                CBool(NNMConfig.NNMConfigItem("Location2Required")) Or
                LocHistTempDataChanged Then

                ' Should check to be sure that there is no record on this day.
                Me._LocHist = Me.LocationsHistories.NewEntry
                AddNewLocHist = True
            End If
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' If we have a change in the admit date+time
        ElseIf Now_AdmitDateTime <= Then_AdmitDateTime Then
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Inside Location History date
            ' (Should there be a change in CL? - The added historyChange will be last,
            '  so we don't have to change the pod every time.)

            If Not LocHistTempDateChanged Then
                If LocHistTempDataChanged Then
                    Me._LocHist = Me.LocationsHistories.NewEntry
                    AddNewLocHist = True
                ElseIf CBool(NNMConfig.NNMConfigItem("Location1Required")) Or
                        CBool(NNMConfig.NNMConfigItem("Location2Required")) Then
                    ' Not sure this situation ever arises
                    Me._LocHist = Me.LocationsHistories.NewEntry
                    AddNewLocHist = True
                End If

            Else
                '''''''''''''''''''''''''''''''''''''''''''''
                ' Date is the same - Do we have to change CL1??
                ' This way, we are changing the data and don't have
                ' to delete the old or create a new one.
                If LocHistTempDataChanged Then
                    AddNewLocHist = True
                ElseIf CBool(NNMConfig.NNMConfigItem("Location1Required")) Or
                    CBool(NNMConfig.NNMConfigItem("Location2Required")) Or
                    LocHistTempDataChanged Then
                    Me._LocHist = Me.LocationsHistories.NewEntry
                    AddNewLocHist = True
                Else
                    ' Delete the latest location history
                    Me._LocHistsToDelete.Add(Me._LocHist)
                    Me._LocHist = Nothing
                    AddNewLocHist = False
                End If

            End If
        Else
            ' Delete all location histories before the AdmitDate.
            Dim LocHistDate As Date
            ' The admit moment moved later, so every history at or before the new admit date-time
            ' is queued. A replacement is created only if AuxData has a location or configuration
            ' requires one; otherwise _LocHist is Nothing and Admission_Commit skips it.
            For Each LocHist As mdlLocationsHistory In Me.LocationsHistories
                LocHistDate = GenericADO.DbDateTimeCombine(LocHist.Item("DataDate"), LocHist.Item("DataTime"))
                If LocHistDate <= Now_AdmitDateTime Then
                    Me._LocHistsToDelete.Add(LocHist)
                End If
            Next

            If LocHistTempDataChanged Then
                Me._LocHist = Me.LocationsHistories.NewEntry
                AddNewLocHist = True

            ElseIf CBool(NNMConfig.NNMConfigItem("Location1Required")) Or
                CBool(NNMConfig.NNMConfigItem("Location2Required")) Then
                ' Create a new location history
                Me._LocHist = Me.LocationsHistories.NewEntry
                AddNewLocHist = True
            Else
                Me._LocHist = Nothing
                AddNewLocHist = False
            End If
        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''
        ' Add Location Histories
        If AddNewLocHist = True Then
            ' The chosen entry is stamped with the admit date and time and both location IDs from
            ' AuxData; a null AuxData field is copied as is.
            Me._LocHist.SkipLastLocHistCheck = True

            Me._LocHist.Item("DataDate") = Me.InfantAdmitModel.Item("AdmitDate")
            Me._LocHist.Item("DataTime") = Me.InfantAdmitModel.Item("AdmitTime")
            Me._LocHist.Item("CurrentLocation1ID") = AuxData.Item("CurrentLocation1ID")
            Me._LocHist.Item("CurrentLocation2ID") = AuxData.Item("CurrentLocation2ID")

            Me._LocHist.WorkingAdmission = Me
            If Not Me._LocHist.ValidateEntryForCommit Then
                Err = New ErrNNMInfant(Me._LocHist.Err, "LocationHistory")

                Return False
            End If
        End If

        ''''''''''''''''''''''''''''
        ' Delete Location Histories
        For Each LocHist As mdlLocationsHistory In Me._LocHistsToDelete
            LocHist.WorkingAdmission = Me
            LocHist.SkipLastLocHistCheck = True
            LocHist.SkipOnlyLocHistCheck = True
            If Not LocHist.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(LocHist.Err, "LocationHistories")
                Return False
            End If
        Next
        ''''''''''''''''''''''
        ' Don't Save Vitals yet!!
        If Not Me.Infant.BirthAdmitVitals.InitializeForAdmission Then
            Err = Me.Infant.BirthAdmitVitals.Err
            Return False
        End If

        '''''''''''''''''''
        ' Good.
        Return True
    End Function

    ''' <summary>
    ''' Writes the plan made by Admission_ValidateForCommit in a fixed order: the admission first;
    ''' queued stays deleted before the retargeted stay is saved; queued histories deleted before
    ''' the new history; then birth/admit vitals; then queued admission-data-for-date entries
    ''' deleted before new or changed ones are saved.
    ''' </summary>
    Public Function Admission_Commit() As Boolean
        Err = Nothing

        Dim IsNewAdmission As Boolean = Me.InfantAdmitModel.IsNewAndUncommited
        Dim blnTransOpen As Boolean = False
        Dim transaction As IDbTransaction = Nothing
        Try
            ' The open flag and transaction filled here are passed back to every TransRollbackChk
            ' and TransCommitChk call below.
            ICLADO.TransOpenChk(blnTransOpen, transaction)

            If Not Me.InfantAdmitModel.Commit Then
                If Me.InfantAdmitModel.HasError Then
                    ICLADO.TransRollbackChk(blnTransOpen, transaction)
                    Err = New ErrNNMInfant(Me.InfantAdmitModel.Err, "InfantAdmitModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantAdmitModel entry but no error was returned by the model.")
                End If
            End If

            '''''''''''''''''''
            ' DELETE DEPARTMENT STAYS BEFORE CHANGED STAY
            For Each DptStay As mdlInfantDepartmentStay In Me._DeptStaysToDelete
                If Not (DptStay.Delete) Then
                    If DptStay.HasError Then
                        ICLADO.TransRollbackChk(blnTransOpen, transaction)
                        Err = New ErrNNMInfant(DptStay.Err, "DepartmentStayModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a DepartmentStayModel but no error was returned by the model.")
                    End If
                End If
            Next
            ''''''''''''''''''''''''''''''''''''''''''''
            ' SAVE THE CHANGED DEPARTMENT STAY

            If Not Me._DeptStay.Commit Then
                If Me._DeptStay.HasError Then
                    ICLADO.TransRollbackChk(blnTransOpen, transaction)
                    Err = New ErrNNMInfant(Me._DeptStay.Err, "InfantDepartmentStay")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantDepartmentStay entry but no error was returned by the model.")
                End If
            End If

            ''''''''''''''''''''''''''
            ' Delete all location histories before
            For Each LocHist As mdlLocationsHistory In Me._LocHistsToDelete
                If Not LocHist.Delete Then
                    If LocHist.HasError Then
                        ICLADO.TransRollbackChk(blnTransOpen, transaction)
                        Err = New ErrNNMInfant(LocHist.Err, "LocationsHistoryModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a LocationsHistoryModel but no error was returned by the model.")
                    End If
                End If
            Next

            ''''''''''''''''''''''''
            ' Add location history
            If Me._LocHist IsNot Nothing Then
                If Not Me._LocHist.Commit Then
                    If Me._LocHist.HasError Then
                        ICLADO.TransRollbackChk(blnTransOpen, transaction)
                        Err = New ErrNNMInfant(Me._LocHist.Err, "LocationsHistory")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating an LocationsHistory entry but no error was returned by the model.")
                    End If
                End If
            End If


            ''''''''''''''''''''''''''
            ' Save the birth vitals
            If Not Me.Infant.BirthAdmitVitals.CommitForAdmission Then
                ICLADO.TransRollbackChk(blnTransOpen, transaction)
                Err = Me.Infant.BirthAdmitVitals.Err
                Return False
            End If

            ''''''''''''''''''''''''
            ' Delete AdmitDateForDate changes
            For Each ADFD As mdlAdmissionDataForDate In Me._ADFDsToDelete
                If Not ADFD.Delete Then
                    If ADFD.HasError Then
                        ICLADO.TransRollbackChk(blnTransOpen, transaction)
                        Err = New ErrNNMInfant(ADFD.Err, "AdmissionDataForDateModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a AdmissionDataForDateModel but no error was returned by the model.")
                    End If
                End If
            Next

            ''''''''''''''''''''''''
            ' Add AdmitDateForDate changes
            For Each ADFD As mdlAdmissionDataForDate In Me.AdmissionDataForDates
                ' Only new or changed entries are saved, which covers the admit-day entry and any
                ' entries added by the gap fill during validation.
                If (ADFD.IsNewAndUncommited Or ADFD.HasChanges) Then
                    If Not ADFD.Commit Then
                        If ADFD.HasError Then
                            ICLADO.TransRollbackChk(blnTransOpen, transaction)
                            Err = New ErrNNMInfant(ADFD.Err, "AdmissionDataForDate")
                            Return False
                        Else
                            Throw New Exception("There was a problem in validating an AdmissionDataForDate entry but no error was returned by the model.")
                        End If
                    End If
                End If
            Next

            ' Reached only when every write succeeded; each earlier failure has already rolled
            ' back and returned.
            ICLADO.TransCommitChk(blnTransOpen, transaction)
        Catch ex As Exception
            ' Any exception rolls the transaction back and sets Infant.ActiveAdmission to Me
            ' before rethrowing, matching Admission_Delete.
            ICLADO.TransRollbackChk(blnTransOpen, transaction)
            Me.Infant.ActiveAdmission = Me
            Throw
        End Try

        Return True
    End Function

#End Region
#Region "Public Classes"
#End Region
#Region "Private Propeties"
#End Region
#Region "Private Methods"

#End Region

#Region "Private Classes"

#End Region
End Class
End Namespace
