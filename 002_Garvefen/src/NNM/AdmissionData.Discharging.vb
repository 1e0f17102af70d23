' Records, validates, commits and reverses the discharge of one admission, and loads the discharge
' and discharge-information records that belong to it. Each ValidateForCommit function requeries
' the child collections, edits the affected child models in memory and keeps them in private
' fields (_DeptStayForDischarge, _ADFDsToDeleteForDischarge, _LocHistForDischarge,
' _NrsVitals2ForDCO2). The matching Commit function then writes those fields inside one
' transaction, so validation must succeed before commit is called. Expected failures set Err and
' return False. Unexpected ones roll back, set Infant.ActiveAdmission back to this admission and
' rethrow.
Imports Garvefen.Flowsheet
Imports System.Data.SqlClient

Namespace NNM
Partial Public Class AdmissionData

#Region "Data Model Access"
    ''' <summary>
    ''' Stays Nothing until DischargeInfoRequery finds a row or DischargeInfoCreate builds a new
    ''' entry.
    ''' </summary>
    Private _DischargeInformationModel As mdlDischargeInformation

    ''' <summary>
    ''' The setter is public, so callers can replace or clear the model; DischargeInfoCreate refuses
    ''' to run while it is not Nothing.
    ''' </summary>
    Public Property DischargeInformationModel As mdlDischargeInformation
        Get
            Return _DischargeInformationModel
        End Get
        Set(value As mdlDischargeInformation)
            _DischargeInformationModel = value
        End Set
    End Property


#End Region

#Region "Child model access and proxy functions"
    ''' <summary>
    ''' Both fields are set before the requeries because the seed lookups pass
    ''' InfantAdmitModel.Infant.
    ''' </summary>
    Sub New(ByVal infantAdmits As mdlInfantAdmit)
        _InfantAdmitModel = infantAdmits
        _Infant = infantAdmits.InfantAsNNMInfant
        ' Each requery leaves its model as Nothing when this admission has no matching row.
        DischargeRequery()
        DischargeInfoRequery()
    End Sub
#End Region

#Region "Discharging"
    ''' <summary>
    ''' Loads the saved InfantDischarges row for this admission. When no row exists the seed is
    ''' Nothing and InfantDischargeModel keeps whatever value it already had; it is not cleared.
    ''' </summary>
    Public Sub DischargeRequery()
        Dim WhereStr As String
        Dim seed As ModelDataSeed
        ' OrgID goes through SQLStr, while PatientID and AdmitID are appended to the text as they
        ' are.
        WhereStr = "ORGID = " & SQLStr(OrgID) & _
          " AND PatientID = " & PatientID & _
          " AND AdmitID = " & AdmitID
        seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("InfantDischarges", WhereStr, InfantAdmitModel.Infant)
        If seed Is Nothing Then Return
        InfantDischargeModel = New mdlInfantDischarge(seed, Me)
    End Sub

    ''' <summary>
    ''' Only one discharge model may exist per admission object; DischargeCancelCreate clears it so
    ''' this can run again.
    ''' </summary>
    Public Sub DischargeCreate()
        If InfantDischargeModel IsNot Nothing Then Throw New InvalidOperationException("Can not create a discharge when a discharge model is already initiated for the admission.")
        InfantDischargeModel = New mdlInfantDischarge(ModelDataSeed.CreateEntrySeed("InfantDischarges"), Me)
    End Sub

    ''' <summary>
    ''' A discharge model must exist and still be new and unsaved; a saved discharge is undone
    ''' through the ReverseDischarge functions instead.
    ''' </summary>
    Public Sub DischargeCancelCreate()
        If Not InfantDischargeModel.IsNewAndUncommited Then Throw New InvalidOperationException("DischargeCancelCreate should not be called when the Discharge Model is not new.")
        InfantDischargeModel.Delete()
        InfantDischargeModel = Nothing
    End Sub

    ''' <summary>
    ''' Prepares every change a discharge needs without writing anything, and keeps the prepared
    ''' models in fields for Discharge_Commit. The checks run in a fixed order and the first failure
    ''' sets Err and returns False. This function can also show message boxes and a dialog to the
    ''' user.
    ''' </summary>
    Public Function Discharge_ValidateForCommit() As Boolean
        Dim DischargeDate As Date
        Dim DischargeDateTime As Date
        Dim StringObj As String
        Dim DTout As DataTable

        ' Clears Err so that a result of True never leaves an earlier error behind.
        Err = Nothing

        ' The three child collections are reloaded so the checks below run against current
        ' database rows and not against cached entries.
        DepartmentStays.Requery()
        LocationsHistories.Requery()
        AdmissionDataForDates.Requery()

        If Not InfantDischargeModel.ValidateEntryForCommit Then
            Err = New ErrNNMInfant(InfantDischargeModel.Err, "InfantDischargeModel")
            Return False
        End If

        ' The date alone is used to choose AdmissionDataForDate rows, and the combined date and
        ' time is used to find location history.
        DischargeDate = DbDate(InfantDischargeModel("DischargeDate"))
        DischargeDateTime = DbDateTimeCombine(InfantDischargeModel("DischargeDate"), InfantDischargeModel("DischargeTime"))

        'Update the last department stay with the discharge data
        _DeptStayForDischarge = LastDepartmentStay
        ' The last stay is only edited in memory here. It is saved by Discharge_Commit inside the
        ' transaction.
        _DeptStayForDischarge.WorkingAdmission = Me
        _DeptStayForDischarge("DateEnded") = InfantDischargeModel("DischargeDate")
        _DeptStayForDischarge("TimeEnded") = InfantDischargeModel("DischargeTime")
        _DeptStayForDischarge.SkipDischargeCheck = True
        If Not _DeptStayForDischarge.ValidateEntryForCommit Then
            Err = New ErrNNMInfant(_DeptStayForDischarge.Err, "InfantDepartmentStay")
            Return False
        End If

        'Delete extra AdmissionDataForDate after discharge date
        _ADFDsToDeleteForDischarge = New List(Of mdlAdmissionDataForDate)
        ' Only rows dated strictly after the discharge date are collected. For a discharge on the
        ' 10th, a row dated the 10th stays and a row dated the 11th is collected.
        For Each _ADFDForDischarge In AdmissionDataForDates
            If DbDate(_ADFDForDischarge("DataDate")) > DischargeDate Then _ADFDsToDeleteForDischarge.Add(_ADFDForDischarge)
        Next
        ' Deletion is only validated here. The rows are deleted in Discharge_Commit.
        For Each adfd As mdlAdmissionDataForDate In _ADFDsToDeleteForDischarge
            If Not adfd.ValidateEntryForDelete Then
                Err = New ErrNNMInfant(adfd.Err, "AdmitDataForDate")
                Return False
            End If
        Next

        'Update the LocationsHistory model with the CurrentLocation values set to empty strings.
        'Typically, this work is done in the admit model but in case of a discharge, the work is done here.
        _LocHistForDischarge = LocationsHistories(DischargeDateTime)
        ' If no location history entry is returned for the discharge moment, no location change is
        ' prepared and _LocHistForDischarge stays Nothing for the commit.
        If _LocHistForDischarge IsNot Nothing Then
            ' An entry stamped exactly at the discharge moment is reused. Otherwise a new entry is
            ' added at the discharge time. For example, an entry at 08:00 and a discharge at 14:30
            ' produce a new 14:30 entry with both locations empty.
            If DbDateTimeCombine(_LocHistForDischarge("DataDate"), _LocHistForDischarge("DataTime")) = DischargeDateTime Then
                _LocHistForDischarge("CurrentLocation1ID") = DBNull.Value
                _LocHistForDischarge("CurrentLocation2ID") = DBNull.Value
            Else
                _LocHistForDischarge = CType(LocationsHistories.NewEntry(), mdlLocationsHistory)
                _LocHistForDischarge("DataDate") = DischargeDate
                _LocHistForDischarge("DataTime") = InfantDischargeModel("DischargeTime")
                _LocHistForDischarge("CurrentLocation1ID") = DBNull.Value
                _LocHistForDischarge("CurrentLocation2ID") = DBNull.Value
            End If
            _LocHistForDischarge.SkipDischargeCheck = True
            _LocHistForDischarge.WorkingAdmission = Me
            If Not _LocHistForDischarge.ValidateEntryForCommit Then
                Err = New ErrNNMInfant(_LocHistForDischarge.Err, "LocationHistory")
                Return False
            End If
        End If

        'If O2 therapy active at time of discharge inform user and record info in NrsVitals
        _NrsVitals2ForDCO2 = Nothing
        ' StringObj stays empty when no O2 detail row is found, which skips the whole O2 branch
        ' below.
        StringObj = ""
        Dim sSQL As String
        ' Picks the latest non-revised O2 detail with a delivery mode whose timestamp is strictly
        ' before the discharge moment.
        sSQL = "SELECT top 1 DeliveryMode, DataDate + DataTime As EntryDateTime FROM InfantO2TherapyRunDetails" _
             & " WHERE  " _
             & " orgid = " & SqlStr(Infant.OrgID) _
             & " and patientid = " & SqlInt(Infant.PatientID) _
             & " and DataDate + DataTime < " & SQLDateTime(DbDateTimeCombine(DischargeDate, InfantDischargeModel("DischargeTime")), True) _
             & " and Revised = 0" _
             & " AND DeliveryMode IS NOT NULL And DeliveryMode <> '' " _
             & "  order by datadate + datatime desc"

        DTout = New DataTable
        CreateAndFillDt(sSQL, DTout, Nothing)

        If DTout.Rows.Count > 0 Then StringObj = DbStr(DTout.Rows(0)("DeliveryMode"))

        ' The user is only asked when the latest mode is neither "Discontinued", "DCO2" nor empty.
        ' A non-empty StringObj also means DTout has a row, which the No branch reads.
        If StringObj <> "Discontinued" AndAlso StringObj <> "DCO2" AndAlso StringObj <> "" Then
            Dim strO2Status As String = ""
            Dim O2EndDateTime As Date = Date.MinValue
            ' Answering Yes ends the O2 run at the discharge moment with status "DCO2". Answering
            ' No records "Discontinued" at a time that the user enters.
            If modMsgBox.MsgBox("The infant is currently on O2 Therapy.  Is this infant being discharged on " & StringObj & "?", MsgBoxStyle.YesNo, "DCO2") = MsgBoxResult.Yes Then
                strO2Status = "DCO2"
                O2EndDateTime = DbDateTimeCombine(DischargeDate, InfantDischargeModel("DischargeTime"))
            Else
                strO2Status = "Discontinued"
                Dim LastDetailEntryDateTime As Date = DbDateTime(DTout.Rows(0)("EntryDateTime"))
                Dim msg As String = "THE LAST DETAIL ENTRY FOR THE CURRENT O2 THERAPY WAS MADE AT " & LastDetailEntryDateTime.ToStrISODateTimeFmt & _
                        ". " & ControlChars.NewLine & ControlChars.NewLine & "PLEASE ENTER THE ACTUAL ENDING DATE/TIME WHICH MUST BE AFTER " & _
                        LastDetailEntryDateTime.ToStrISODateTimeFmt & ". "
                Using f As New frmDCO2DateTime(LastDetailEntryDateTime, msg)
                    ' Closing the dialog without OK stops validation, because the O2 end time is
                    ' required.
                    If f.ShowDialog() <> DialogResult.OK Then
                        Err = New ErrNNMInfant("O2 End Required", "Since you did not discontinue O2 the discharge cannot continue.", "DischargeTime", "InfantDischarge")
                        Return False
                    End If
                    O2EndDateTime = f.SelectedDateTime
                    ' The end time must be strictly before the discharge. An end time equal to the
                    ' discharge moment is also rejected.
                    If O2EndDateTime >= DbDateTimeCombine(DischargeDate, InfantDischargeModel("DischargeTime")) Then
                        Err = New ErrNNMInfant("Error", "O2 End Date/Time must be prior to the discharge date/time.", "DischargeTime", "InfantDischarge")
                        Return False
                    End If
                End Using
            End If
            ' Builds a new NrsVitals entry with an O2 child record. The lines below give both
            ' records the same mode, date and time.
            _NrsVitals2ForDCO2 = New mdlFlowsheetVitals2(ModelDataSeed.CreateEntrySeed(Infant, "NrsVitals"), FlowsheetGridDefinitions.gridDefinitions("NrsVitals"), FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
            _NrsVitals2ForDCO2.NewO2(FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))
            _NrsVitals2ForDCO2.FieldStr("O2Mode") = strO2Status
            _NrsVitals2ForDCO2("DataDate") = O2EndDateTime.Date
            ' The time is stored as an ISO time string, while the date field gets only the date
            ' part.
            _NrsVitals2ForDCO2("DataTime") = O2EndDateTime.ToStrISOTimeFmt
            _NrsVitals2ForDCO2.o2Record.FieldStr("DeliveryMode") = _NrsVitals2ForDCO2.FieldStr("O2Mode")
            _NrsVitals2ForDCO2.o2Record("DataDate") = _NrsVitals2ForDCO2("DataDate")
            _NrsVitals2ForDCO2.o2Record("DataTime") = _NrsVitals2ForDCO2("DataTime")
            If Not _NrsVitals2ForDCO2.ValidateEntryForCommit Then
                Err = New ErrNNMInfant(_NrsVitals2ForDCO2.Err, "InfantDischarge")
                Return False
            End If
        End If

        'Infants must be discharged from a Contact to become a Patient. That code change is very risky at this time.
        'Instead, check that the infant is currently a Patient here. If not add an error.
        'Mods are needed in ActivePatient in SQL.
        If ExecScalar("Select DischargeDate from InfantDischarges where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & sqlint(AdmitID), Nothing, False) IsNot Nothing Then
            Err = New ErrNNMInfant(New ErrBase("Patient has already been discharged from this admission."), "DischargeDate")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Writes what Discharge_ValidateForCommit prepared, in this order: the discharge, the last
    ''' department stay, the deletions, the location history entry and then the O2 vitals.
    ''' _DeptStayForDischarge and _ADFDsToDeleteForDischarge are used without checks, so validation
    ''' must have run first.
    ''' </summary>
    Public Function Discharge_Commit() As Boolean

        Err = Nothing
        Dim blnTransOpen As Boolean = False, NewTrans As IDbTransaction = Nothing
        If InfantDischargeModel.IsNewAndUncommited Then
            'Do nothing
        End If

        Try
            TransOpenChk(blnTransOpen, NewTrans)

            ' Each step follows the same pattern. A failure with an error rolls back and returns
            ' False, while a failure without an error throws and is rolled back by the Catch.
            If Not InfantDischargeModel.Commit Then
                If InfantDischargeModel.HasError Then
                    TransRollbackChk(blnTransOpen, NewTrans)
                    Err = New ErrNNMInfant(InfantDischargeModel.Err, "InfantDischargeModel")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantDischargeModel entry but no error was returned by the model.")
                End If
            End If

            If Not _DeptStayForDischarge.Commit Then
                If _DeptStayForDischarge.HasError Then
                    TransRollbackChk(blnTransOpen, NewTrans)
                    Err = New ErrNNMInfant(_DeptStayForDischarge.Err, "InfantDepartmentStay")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantDepartmentStay entry but no error was returned by the model.")
                End If
            End If

            For Each adfd As mdlAdmissionDataForDate In _ADFDsToDeleteForDischarge
                If Not adfd.Delete Then
                    If adfd.HasError Then
                        TransRollbackChk(blnTransOpen, NewTrans)
                        Err = New ErrNNMInfant(adfd.Err, "AdmissionDataForDateModel")
                        Return False
                    Else
                        Throw New Exception("There was a problem in deleting a AdmissionDataForDateModel but no error was returned by the model.")
                    End If
                End If
            Next

            If _LocHistForDischarge IsNot Nothing Then
                If Not _LocHistForDischarge.Commit Then
                    If _LocHistForDischarge.HasError Then
                        TransRollbackChk(blnTransOpen, NewTrans)
                        Err = New ErrNNMInfant(_LocHistForDischarge.Err, "LocationsHistory")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating an LocationsHistory entry but no error was returned by the model.")
                    End If
                End If
            End If

            If _NrsVitals2ForDCO2 IsNot Nothing Then
                If Not _NrsVitals2ForDCO2.Commit Then
                    If _NrsVitals2ForDCO2.HasError Then
                        TransRollbackChk(blnTransOpen, NewTrans)
                        Err = New ErrNNMInfant(_NrsVitals2ForDCO2.Err, "InfantDischarge")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a DCO2 entry but no error was returned by the model.")
                    End If
                Else
                    ' The o2 event is raised before the transaction is committed, with the time
                    ' taken from the vitals record's DataDateTime field.
                    Process_Event(Infant, "o2", _NrsVitals2ForDCO2.FieldDate("DataDateTime"), "0")
                End If
            End If

            TransCommitChk(blnTransOpen, NewTrans)
            ' The discharge event is raised only after TransCommitChk, so it does not fire when an
            ' earlier step fails.
            Process_Event(Infant, "discharge", DbDateTimeCombine(InfantDischargeModel("DischargeDate"), InfantDischargeModel("DischargeTime")), Nothing)

        Catch ex As Exception
            ' Every exception rolls back, then this admission is set again as the infant's active
            ' admission before the exception is rethrown.
            TransRollbackChk(blnTransOpen, NewTrans)
            Infant.ActiveAdmission = Me
            Throw
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Prepares the undoing of a discharge. It is allowed only for a discharged admission that is
    ''' also the infant's most recent one. The prepared models are left in the shared fields for
    ''' ReverseDischarge_Commit.
    ''' </summary>
    Public Function ReverseDischarge_ValidateForCommit() As Boolean
        Dim DischargeDateTime As Date
        Dim sqlText As String

        If Not IsDischarged Then
            Err = New ErrNNMInfant("Error Message", "No discharge found for this admission.", Nothing, "InfantAdmitModel")
            Return False
        End If
        If Me IsNot Infant.LastAdmission Then
            Err = New ErrNNMInfant("Error Message", "Only the discharge for the most recent admission can be reversed.", Nothing, "InfantAdmitModel")
            Return False
        End If
        ' Read before the requeries so the later lookups use the saved discharge moment.
        DischargeDateTime = Me.DischargeDateTime.Value

        DepartmentStays.Requery()
        LocationsHistories.Requery()
        AdmissionDataForDates.Requery()

        If Not InfantDischargeModel.ValidateEntryForDelete Then
            Err = New ErrNNMInfant(InfantDischargeModel.Err, "InfantDischargeModel")
            Return False
        End If

        'Update the last department stay to remove the discharge data from it.
        _DeptStayForDischarge = LastDepartmentStay
        _DeptStayForDischarge.WorkingAdmission = Me
        ' Clearing both end fields opens the last department stay again.
        _DeptStayForDischarge("DateEnded") = DBNull.Value
        _DeptStayForDischarge("TimeEnded") = DBNull.Value
        _DeptStayForDischarge.SkipDischargeCheck = True
        If Not _DeptStayForDischarge.ValidateEntryForCommit Then
            Err = New ErrNNMInfant(_DeptStayForDischarge.Err, "InfantDepartmentStay")
            Return False
        End If

        'Insert the missing AdmissionDataForDate entries
        FillGapsInAdmissionDataForDates(AdmissionDataForDates)
        For Each adfd As mdlAdmissionDataForDate In AdmissionDataForDates
            adfd.WorkingAdmission = Me
            adfd.SkipDischargeCheck = True
            ' Only new or edited entries are validated, so rows that already exist and are
            ' unchanged are not checked again.
            If (adfd.IsNewAndUncommited Or adfd.HasChanges) AndAlso
               Not adfd.ValidateEntryForCommit Then
                Err = New ErrNNMInfant(adfd.Err, "AdmissionDataForDate")
                Return False
            End If
        Next

        'remove the CurrentLocations from the LocationsHistory object.
        'Typically, the work is done in the admit model but in case of a discharge, the work is done here.
        _LocHistForDischarge = LocationsHistories(DischargeDateTime)
        If _LocHistForDischarge IsNot Nothing Then
            _LocHistForDischarge.WorkingAdmission = Me
            ' Only an entry whose two locations are both blank is removed. An entry that still has
            ' a location is kept, and setting the field to Nothing makes the commit skip it.
            If Trim(DbStr(_LocHistForDischarge("CurrentLocation1ID"))) <> "" Or
               Trim(DbStr(_LocHistForDischarge("CurrentLocation2ID"))) <> "" Then
                _LocHistForDischarge = Nothing
            Else
                _LocHistForDischarge.SkipDischargeCheck = True
                If Not _LocHistForDischarge.ValidateEntryForDelete Then
                    Err = New ErrNNMInfant(_LocHistForDischarge.Err, "LocationHistory")
                    Return False
                End If
            End If
        End If

        'Give a warning if a letter or note has been made
        sqlText = "Select NoteDate + NoteTime from PatientNotes " & _
            " where OrgID = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & _
            " and AdmitID = " & SQLInt(AdmitID) & " and NoteTypeID = 'D' "
        ' This only warns; a discharge note does not stop the reversal.
        If ExecScalar(sqlText, Nothing, False) IsNot Nothing Then modMsgBox.MsgBox("A discharge note exists for this patient. You should probably delete it if possible.", MsgBoxStyle.OkOnly, "Warning Message")

        'Checks discharge the patient on O2 and if so marks the O2 run as for discharge.
        sqlText = "OrgID = " & SQLStr(Infant.OrgID) & _
            " AND PatientID = " & SQLInt(Infant.PatientID) & _
            " AND DataDate + DataTime = " & SQLDateTime(DischargeDateTime, True) & _
            " AND O2Mode = 'DCO2' "
        ' Finds only an NrsVitals entry stamped exactly at the discharge moment with O2Mode
        ' "DCO2". A "Discontinued" entry at an earlier time is not found and is left as it is. The
        ' result may be Nothing.
        _NrsVitals2ForDCO2 = mdlFlowsheetVitals2.GetEntry(Infant, sqlText, FlowsheetGridDefinitions.gridDefinitions("NrsVitals"), FlowsheetGridDefinitions.gridDefinitions("InfantO2TherapyRunDetails"))

        Return True
    End Function

    ''' <summary>
    ''' Writes the reversal prepared by ReverseDischarge_ValidateForCommit in one transaction. It
    ''' deletes the discharge first, then saves the reopened stay, the new or changed date rows and
    ''' the location deletion, and then reopens the O2 run.
    ''' </summary>
    Public Function ReverseDischarge_Commit(DoProcessEvents As Boolean) As Boolean
        Dim blnTransOpen As Boolean = False, OpenTrans As IDbTransaction = Nothing

        Try
            TransOpenChk(blnTransOpen, OpenTrans)

            If Not InfantDischargeModel.Delete Then
                If InfantDischargeModel.HasError Then
                    TransRollbackChk(blnTransOpen, OpenTrans)
                    Err = New ErrNNMInfant(InfantDischargeModel.Err, "InfantDischarge")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating a InfantDischarge delete but no error was returned by the model.")
                End If
            End If

            If Not _DeptStayForDischarge.Commit Then
                If _DeptStayForDischarge.HasError Then
                    TransRollbackChk(blnTransOpen, OpenTrans)
                    Err = New ErrNNMInfant(_DeptStayForDischarge.Err, "InfantDepartmentStay")
                    Return False
                Else
                    Throw New Exception("There was a problem in validating an InfantDepartmentStay entry but no error was returned by the model.")
                End If
            End If

            ' The same test as in validation chooses which rows to save, so the gap rows added
            ' there are inserted here.
            For Each adfd As mdlAdmissionDataForDate In AdmissionDataForDates
                If adfd.IsNewAndUncommited Or adfd.HasChanges Then
                    If Not adfd.Commit Then
                        If adfd.HasError Then
                            TransRollbackChk(blnTransOpen, OpenTrans)
                            Err = New ErrNNMInfant(adfd.Err, "AdmissionDataForDate")
                            Return False
                        Else
                            Throw New Exception("There was a problem in validating an AdmissionDataForDate entry but no error was returned by the model.")
                        End If
                    End If
                End If
            Next

            If _LocHistForDischarge IsNot Nothing Then
                If Not _LocHistForDischarge.Delete Then
                    If _LocHistForDischarge.HasError Then
                        TransRollbackChk(blnTransOpen, OpenTrans)
                        Err = New ErrNNMInfant(_LocHistForDischarge.Err, "LocationHistory")
                        Return False
                    Else
                        Throw New Exception("There was a problem in validating a LocationHistory delete but no error was returned by the model.")
                    End If
                End If
            End If

            If _NrsVitals2ForDCO2 IsNot Nothing Then
                ' The run ID is read from the O2 record before both records are rolled back. The
                ' run row is then reopened by clearing EndDate and EndTime and resetting
                ' RunComplete to 0.
                Dim runID As Integer = _NrsVitals2ForDCO2.o2Record.FieldInt("InfantO2TherapyRunID")
                _NrsVitals2ForDCO2.o2Record.RollbackDCO2RecordForReverseDischarge()
                _NrsVitals2ForDCO2.RollbackDCO2RecordForReverseDischarge()
                ' OpenTrans is passed, so this update is rolled back together with the model
                ' changes if a later step fails.
                ExecNonQuery("update InfantO2TherapyRuns set " & _
                             " EndDate = Null, EndTime = Null, RunComplete = 0" & _
                             " where  InfantO2TherapyRunID = " & SQLInt(runID), OpenTrans, "")
            End If

            TransCommitChk(blnTransOpen, OpenTrans)

        Catch ex As Exception
            TransRollbackChk(blnTransOpen, OpenTrans)
            Infant.ActiveAdmission = Me
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Loads the DischargeInformation row for this admission. When no row exists,
    ''' DischargeInformationModel is left unchanged.
    ''' </summary>
    Public Sub DischargeInfoRequery()
        Dim WhereStr As String
        Dim seed As ModelDataSeed
        WhereStr = "ORGID = " & SQLStr(OrgID) & _
          " AND PatientID = " & PatientID & _
          " AND AdmitID = " & AdmitID
        seed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("DischargeInformation", WhereStr, InfantAdmitModel.Infant)
        If seed Is Nothing Then Return
        DischargeInformationModel = New mdlDischargeInformation(seed, Me)
    End Sub

    ''' <summary>
    ''' Only one discharge information model may exist per admission object.
    ''' </summary>
    Public Sub DischargeInfoCreate()
        If DischargeInformationModel IsNot Nothing Then Throw New InvalidOperationException("Can not create a discharge info when a DischargeInformationModel is already initiated for the admission.")
        DischargeInformationModel = New mdlDischargeInformation(ModelDataSeed.CreateEntrySeed("DischargeInformation"), Me)
    End Sub

    ''' <summary>
    ''' The model must exist and still be new. Clearing it lets DischargeInfoCreate run again.
    ''' </summary>
    Public Sub DischargeInfoCancelCreate()
        If Not DischargeInformationModel.IsNewAndUncommited Then Throw New InvalidOperationException("DischargeInfoCancelCreate should not be called when the DischargeInformationModel is not new.")
        DischargeInformationModel.Delete()
        DischargeInformationModel = Nothing
    End Sub


    ''' <summary>
    ''' Collects the department and location values expected for this admission. Each value starts
    ''' as DBNull and stays DBNull when no source is found.
    ''' </summary>
    Public Function Admission_GetAuxData() As AuxilaryDataObj
        Dim AD As New AuxilaryDataObj
        Dim admissionWhereStr As String
        Dim mdlLocHist As mdlLocationsHistory

        ' These defaults remain when the admission has no department stay or no location history
        ' entry at its admit moment.
        AD.Item("DepartmentID") = DBNull.Value
        AD.Item("CurrentLocation1ID") = DBNull.Value
        AD.Item("CurrentLocation2ID") = DBNull.Value

        'expected department IDs based on the first department stay of the admission
        If DepartmentStays.FirstDepartmentStay IsNot Nothing Then AD.Item("DepartmentID") = DepartmentStays.FirstDepartmentStay("DepartmentID")

        'Expected CurrentLocation IDs based on the location history entry associated with the admission date and time.
        admissionWhereStr = "OrgID = " & SQLStr(OrgID) & " and PatientID = " & SQLInt(PatientID) & " and DataDate = " & SQLDate(AdmitDate, True) & " and DataTime = " & SQLStr(AdmitTime)
        ' The match needs the location history entry to have exactly the admit date and admit
        ' time; an entry at any other time gives no location values.
        mdlLocHist = CType(LocationsHistories.FindEntry(admissionWhereStr, ""), mdlLocationsHistory)
        If mdlLocHist IsNot Nothing Then
            AD.Item("CurrentLocation1ID") = mdlLocHist("CurrentLocation1ID")
            AD.Item("CurrentLocation2ID") = mdlLocHist("CurrentLocation2ID")
        End If
        ' The new-and-uncommitted state is copied from the admit model. It is set before
        ' AcceptChanges, like the items.
        AD.IsNewAndUncommited = InfantAdmitModel.IsNewAndUncommited

        AD.AcceptChanges()
        Return AD
    End Function

#End Region

End Class
End Namespace
