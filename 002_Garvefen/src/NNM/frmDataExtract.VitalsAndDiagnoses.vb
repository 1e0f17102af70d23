' Builds per-infant data-extract values from flowsheet vitals, A&B entries, problem, medication
' and procedure lists, discharge details and daily weights, each one emitted through
' CreateSimpleDataPoint under _AltAbbreviation. The Load methods query the database and then store
' the patient they ran for in a guard field (_InfantIDforVitals1, _InfantIDforABs,
' _InfantIDforDiagnoses, _InfantIDforDOLDays), so a repeat call for the same infant returns at
' once with the earlier results. LoadVitals1 and LoadABs set flag columns on the shared
' _dtServiceStayFlowsheetDays table, which IsoletteDays and SleepApneaDays then count, so the
' loader must run before the count. Diag, DiagOnsetDOL, Med and Proc paste a caller-supplied SQL
' rule into their where clause; an empty rule shows a prompt instead, and Cancel sets
' _ExtractWasCancelled.
Imports Garvefen.ICLADO
Imports CrystalDecisions.Shared
Imports Garvefen.NNM.modGrowthChart
Imports Garvefen.NNM.NNMMisc

Namespace NNM
Partial Public Class frmDataExtract
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Admission the early-vitals scan in LoadVitals1 is limited to; the scan stops at the first
    ''' row whose AdmitID differs from it.
    ''' </summary>
    Private _FirstAdmitID As Integer

    'Vitals1
    ''' <summary>
    ''' Zero means no reading was found in the early window.
    ''' </summary>
    Private _LowestMeanBP As Decimal
    ''' <summary>
    ''' Holds the lowest unspecified-site temperature when one was found, otherwise the lowest
    ''' axillary temperature; zero when neither site had a reading in the window.
    ''' </summary>
    Private _LowestTemp As Decimal

    'MvtActivity
    Private _IVHhighestGrade As Integer

    'ROP
    Private _ROPhighestStage As Integer

    'Regain Birth WT


    Public Sub LoadVitals1()
        Dim dt As DataTable
        Dim dtRow As DataRow
        Dim j As Integer
        Dim TempPTaxillaryMin As Decimal
        Dim TempPTunspecifiedMin As Decimal
        Dim row As DataRow
        Dim AfterDateTime As DateTime

        ' Runs before the guard so the flowsheet-day table is in place even when this infant's
        ' vitals are already loaded.
        LoadServiceStayFlowsheetDays()

        ' The guard field is set only after both passes finish, so a call that fails partway is
        ' rerun in full next time.
        If Infant.PatientID = _InfantIDforVitals1 Then
            Exit Sub
        End If

        dt = Nothing
        ' FlowsheetEntryDate moves each timestamp back by DayFraction days and drops the time
        ' through a varchar round trip, so entries made before the flowsheet day boundary count
        ' toward the previous flowsheet date. Rows come in time order, which the early-window loop
        ' below depends on when it stops at the first late row.
        Call CreateAndFillDt("Select datadate + datatime as DataDateTime, " _
                     & " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate, " _
                     & "  InternalTempEnvID, CuffMean, ArtMean, UACMean, TempPTUnspecified, TempPTAxillary, AdmitID " _
                     & " from NrsVitals1 " _
                     & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID & " and Revised = 0 " _
                     & " Order by DataDate + DataTime", dt, Nothing)

        dtRow = Nothing
        ' Each vitals row is matched to its flowsheet day by that shifted date; rows with no
        ' matching day are ignored, and only the first match is used. This pass only sets
        ' IsoletteUsed to True and never clears it.
        For Each row In dt.Rows
            'Is isolette used
            Dim sql As String
            Dim rtnrow As DataRow()
            sql = "FlowsheetDate = " & SQLDate(DbDate(row.Item("FlowsheetEntryDate")), True)
            rtnrow = _dtServiceStayFlowsheetDays.Select(sql)
            If rtnrow.Count <> 0 Then
                dtRow = rtnrow(0)
                If Not IsDBNull(row.Item("InternalTempEnvID")) Then
                    If IsDataExtractFlowsheetCodeType("IsoletteDays", "TempEnv", DbStr(row.Item("InternalTempEnvID"))) Then
                        dtRow.Item("IsoletteUsed") = True
                    End If
                End If
            End If
        Next


        '"min rams"
        _LowestMeanBP = 0
        _LowestTemp = 0
        TempPTunspecifiedMin = 0
        TempPTaxillaryMin = 0
        ' The window runs from the start of the data to 12 hours after _FirstAdmitDateTime.
        AfterDateTime = _FirstAdmitDateTime.AddHours(12) 'added hours to make sure earlier vitals are included in case time is off a little bit

        For j = 0 To dt.Rows.Count - 1
            row = dt.Rows(j)
            ' Because rows are sorted by time, the first row past the window ends the whole scan.
            ' The check below also ends it at the first row from another admission, even if later
            ' rows return to the first one.
            If DbDateTime(row.Item("DataDateTime")) > AfterDateTime Then Exit For
            If DbInt(row.Item("AdmitID")) <> _FirstAdmitID Then Exit For

            ' The three blood-pressure sources share one running minimum. While it is zero the
            ' next value is taken as it is, so the first nonzero reading sets it; after that only
            ' positive, smaller values replace it. Example: Cuff 0, Art 38, UAC 35 gives 0, then
            ' 38, then 35; a later Cuff of 40 leaves 35.
            If _LowestMeanBP = 0 Then
                _LowestMeanBP = DbDec(row.Item("CuffMean"))
            Else
                If DbDec(row.Item("CuffMean")) > 0 And DbDec(row.Item("CuffMean")) < _LowestMeanBP Then
                    _LowestMeanBP = DbDec(row.Item("CuffMean"))
                End If
            End If
            If _LowestMeanBP = 0 Then
                _LowestMeanBP = DbDec(row.Item("ArtMean"))
            Else
                If DbDec(row.Item("ArtMean")) > 0 And DbDec(row.Item("ArtMean")) < _LowestMeanBP Then
                    _LowestMeanBP = DbDec(row.Item("ArtMean"))
                End If
            End If
            If _LowestMeanBP = 0 Then
                _LowestMeanBP = DbDec(row.Item("UACMean"))
            Else
                If DbDec(row.Item("UACMean")) > 0 And DbDec(row.Item("UACMean")) < _LowestMeanBP Then
                    _LowestMeanBP = DbDec(row.Item("UACMean"))
                End If
            End If

            ' Temperatures are kept apart by site, each with the same zero-means-unset rule as the
            ' blood pressure.
            If TempPTunspecifiedMin = 0 Then
                TempPTunspecifiedMin = DbDec(row.Item("TempPTUnspecified"))
            Else
                If DbDec(row.Item("TempPTUnspecified")) > 0 And DbDec(row.Item("TempPTUnspecified")) < TempPTunspecifiedMin Then
                    TempPTunspecifiedMin = DbDec(row.Item("TempPTUnspecified"))
                End If
            End If
            If TempPTaxillaryMin = 0 Then
                TempPTaxillaryMin = DbDec(row.Item("TempPTAxillary"))
            Else
                If DbDec(row.Item("TempPTAxillary")) > 0 And DbDec(row.Item("TempPTAxillary")) < TempPTaxillaryMin Then
                    TempPTaxillaryMin = DbDec(row.Item("TempPTAxillary"))
                End If
            End If
        Next
        ' The unspecified-site minimum wins whenever it is nonzero; the axillary minimum is used
        ' only as a fallback.
        If TempPTunspecifiedMin = 0 Then _LowestTemp = TempPTaxillaryMin Else _LowestTemp = TempPTunspecifiedMin

        _InfantIDforVitals1 = Infant.PatientID

        dt = Nothing

    End Sub

    ''' <summary>
    ''' Counts flowsheet days whose IsoletteUsed flag LoadVitals1 has set and emits the count as
    ''' text. LoadVitals1 must run first, because it is the only method here that sets the flag.
    ''' </summary>
    Private Sub IsoletteDays()
        Dim sql As String
        Dim cnt As Integer

        LoadServiceStayFlowsheetDays()
        LoadVitals1()

        sql = "IsoletteUsed = true"
        cnt = _dtServiceStayFlowsheetDays.Select(sql).Length

        CreateSimpleDataPoint(_AltAbbreviation, cnt.ToString, "string", Nothing)

    End Sub

    ''' <summary>
    ''' Finds the first day of life that starts three evaluated consecutive days whose lowest weight
    ''' is at or above birth weight. It stores that day and that day's weight in _RegainBirthWtDay
    ''' and _RegainBirthWtDayWeight, and leaves both Nothing when no such run occurs.
    ''' </summary>
    Private Sub RegainBirthWtDay()
        Dim previousWeight As Decimal
        Dim row As DataRow
        _RegainBirthWtDay = Nothing
        _RegainBirthWtDayWeight = Nothing

        previousWeight = 0
        ' Starting the marker at 1 means day-1 rows are never evaluated; the first evaluated day
        ' is day 2.
        Dim previousDayWithWt As Integer = 1
        Dim DayRegainedBirthWt As Integer = 0
        Dim RegainedBirthWt As Decimal = 0
        Dim RegainedBirthWt_day2 As Decimal = 0
        Dim day2 As Integer = 0
        Dim MaxWt As Decimal = DbDec(Infant.BirthWeight.Value)

        For Each row In _dtWeightsAndAges.Rows
            ' Only a day equal to the marker plus one is evaluated, so rows must come grouped in
            ' ascending DayOfLife order. Later rows of the same day are skipped, and the day's
            ' minimum is taken over all of its rows with Compute.
            If DbInt(row.Item("DayOfLife")) <> previousDayWithWt Then
                ' A day that jumps ahead by more than one is not evaluated and does not reset the
                ' run; the marker simply moves to it at the end of the loop.
                If DbInt(row.Item("DayOfLife")) = previousDayWithWt + 1 Then
                    previousDayWithWt = DbInt(row.Item("DayOfLife"))
                    previousWeight = DbDec(_dtWeightsAndAges.Compute("min(Weight)", "DayOfLife = " & SQLInt(row.Item("DayOfLife"))))

                    ' Example with a birth weight of 1200: day minimums 1210, 1220 and 1205 on
                    ' days 4, 5 and 6 fill the first slot, then the second slot, then reach the
                    ' Else branch, which records day 4 and weight 1210. A day-5 minimum of 1190
                    ' would instead clear the run.
                    If previousWeight >= MaxWt Then  ' at birth wt
                        If DayRegainedBirthWt = 0 Then
                            DayRegainedBirthWt = previousDayWithWt
                            RegainedBirthWt = previousWeight
                        ElseIf day2 = 0 Then
                            day2 = previousDayWithWt
                            RegainedBirthWt_day2 = previousWeight
                        Else
                            _RegainBirthWtDay = DayRegainedBirthWt
                            _RegainBirthWtDayWeight = RegainedBirthWt
                            Exit For
                        End If
                    Else    'less than then reset
                        DayRegainedBirthWt = 0
                        RegainedBirthWt = 0
                        day2 = 0
                        RegainedBirthWt_day2 = 0
                    End If 'prevWt>=Max
                End If

            End If
            previousDayWithWt = DbInt(row.Item("DayOfLife"))
        Next
    End Sub

    ''' <summary>
    ''' Counts flowsheet days whose SleepApneaOccurred flag LoadABs has set and emits the count as
    ''' text.
    ''' </summary>
    Private Sub SleepApneaDays()
        Dim sql As String
        Dim cnt As Integer

        LoadServiceStayFlowsheetDays()
        LoadABs()

        sql = "SleepApneaOccurred = true"
        cnt = _dtServiceStayFlowsheetDays.Select(sql).Length

        CreateSimpleDataPoint(_AltAbbreviation, cnt.ToString, "string", Nothing)

    End Sub

    ''' <summary>
    ''' Uses the same shifted flowsheet-date mapping and once-per-infant guard as LoadVitals1.
    ''' </summary>
    Public Sub LoadABs()
        Dim dt As DataTable
        Dim dtRow As DataRow

        LoadServiceStayFlowsheetDays()

        If Infant.PatientID = _InfantIDforABs Then Exit Sub

        dt = Nothing
        Call CreateAndFillDt("Select datadate + datatime as DataDateTime, " _
                     & " convert(datetime, convert(varchar,(DataDate + DataTime) - " & DayFraction & ",1)) as FlowsheetEntryDate, " _
                     & "  InternalRespPattern, InternalActivity " _
                     & " from NrsABs " _
                     & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID & " and Revised = 0 " _
                     & " Order by DataDate + DataTime", dt, Nothing)

        dtRow = Nothing
        For Each r As DataRow In dt.Rows

            Dim sql As String
            Dim rtnrow As DataRow()
            sql = "FlowsheetDate = " & SQLDate(DbDate(r.Item("FlowsheetEntryDate")), True)
            rtnrow = _dtServiceStayFlowsheetDays.Select(sql)
            If rtnrow.Count <> 0 Then
                dtRow = rtnrow(0)
                ' A day is flagged only when both the respiratory pattern and the activity are
                ' present and both are classified for SleepApneaDays; rows with a DBNull in either
                ' field are skipped.
                If Not IsDBNull(r.Item("InternalRespPattern")) And Not IsDBNull(r.Item("InternalActivity")) Then
                    If IsDataExtractFlowsheetCodeType("SleepApneaDays", "RespiratoryPattern", DbStr(r.Item("InternalRespPattern"))) And
                        IsDataExtractFlowsheetCodeType("SleepApneaDays", "ABsActivity", DbStr(r.Item("InternalActivity"))) Then
                        dtRow.Item("SleepApneaOccurred") = True
                    End If
                End If
            End If

        Next

        _InfantIDforABs = Infant.PatientID
        dt = Nothing

    End Sub

    ''' <summary>
    ''' Fills the shared _dtInfantProblems table with problems in Active, Resolved or Further
    ''' status, adds each one's onset day of life, and records the highest IVH grade and ROP stage.
    ''' A value of -1 in either field means no graded problem of that kind was found.
    ''' </summary>
    Public Sub LoadDiagnoses()
        Dim _OnsetDayOfLife As Long

        LoadServiceStayFlowsheetDays()

        If Infant.PatientID = _InfantIDforDiagnoses Then Exit Sub

        Call CreateAndFillDt("Select DateIdentified + TimeIdentified as IdentifiedDateTime, " _
                     & " convert(datetime, convert(varchar,(DateIdentified + TimeIdentified) - " & DayFraction & ",1)) as FlowsheetIdentifiedDate, " _
                     & " convert(datetime, convert(varchar,(DateResolved + TimeResolved) - " & DayFraction & ",1)) as FlowsheetResolvedDate, " _
                     & "  InfantProblems.ProblemCodeID, StageOrGrade " _
                     & " from InfantProblems " _
                     & " Left join ProblemCodes on ProblemCodes.ProblemCodeID = InfantProblems.ProblemCodeID " _
                     & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID _
                     & " and DiagnosisStatusCodeID in ('Active', 'Resolved', 'Further') " _
                     & " Order by DateIdentified + TimeIdentified", _dtInfantProblems, Nothing)
        ' The onset column is added after the fill because it is computed in the loop below, not
        ' read from the database.
        _dtInfantProblems.Columns.Add("OnsetDayOfLife", GetType(System.Int32))

        _IVHhighestGrade = -1
        _ROPhighestStage = -1

        For Each row As DataRow In _dtInfantProblems.Rows
            ' Birth date counts as day 1. Example: born 3/1 and identified 3/3 at 10:00 gives
            ' DateDiff 2, plus 1, which is day 3.
            _OnsetDayOfLife = DateDiff(DateInterval.Day, Infant.BirthDate.Value, DbDate(row.Item("IdentifiedDateTime")).Date) + 1
            row.Item("OnsetDayOfLife") = _OnsetDayOfLife

            ' Rows without a stage or grade still receive their onset day, but they take no part
            ' in the IVH or ROP maxima.
            If IsDBNull(row.Item("StageOrGrade")) Then GoTo NextDiagnosis

            If IsClassified(DbStr(row.Item("ProblemCodeID")), "ProblemCodes", "IVH") Then
                If DbInt(row.Item("StageOrGrade")) > _IVHhighestGrade Then  '7/18/13
                    _IVHhighestGrade = DbInt(row.Item("StageOrGrade"))
                End If
            End If

            If IsClassified(DbStr(row.Item("ProblemCodeID")), "ProblemCodes", "ROP") Then
                If DbInt(row.Item("StageOrGrade")) > _ROPhighestStage Then
                    _ROPhighestStage = DbInt(row.Item("StageOrGrade"))
                End If
            End If

NextDiagnosis:

        Next

        _InfantIDforDiagnoses = Infant.PatientID

    End Sub

    ''' <summary>
    ''' Emits Y when at least one Active, Resolved or Further problem matches the rule and N when
    ''' none does. The rule is pasted inside parentheses after the other filters, so it may refer to
    ''' any InfantProblems column.
    ''' </summary>
    Private Sub Diag(DataPointRuleSQL As String)
        Dim dt As DataTable

        ' Appending "" turns a Nothing rule into an empty string, so Nothing, empty and blank
        ' rules all reach the prompt. Choosing OK continues the extract without emitting this data
        ' point.
        If Trim(DataPointRuleSQL & "") = "" Then
            If modMsgBox.MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " + vbCrLf +
                    vbCrLf + "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OkCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            dt = Nothing
            Call CreateAndFillDt("Select DateIdentified + TimeIdentified as IdentifiedDateTime, " _
                         & " convert(datetime, convert(varchar,(DateIdentified + TimeIdentified) - " & DayFraction & ",1)) as FlowsheetIdentifiedDate, " _
                         & " convert(datetime, convert(varchar,(DateResolved + TimeResolved) - " & DayFraction & ",1)) as FlowsheetResolvedDate, " _
                         & "  InfantProblems.ProblemCodeID " _
                         & " from InfantProblems " _
                         & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID _
                         & " and DiagnosisStatusCodeID in ('Active', 'Resolved', 'Further') " _
                         & " and (" & DataPointRuleSQL & ") Order by DateIdentified + TimeIdentified", dt, Nothing)

            If dt.Rows.Count = 0 Then
                CreateSimpleDataPoint(_AltAbbreviation, "N", "string", Nothing)
            Else
                CreateSimpleDataPoint(_AltAbbreviation, "Y", "string", Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Emits the onset day of life of the earliest problem that matches the rule. Unlike Diag, it
    ''' does not filter on diagnosis status, so problems of any status count.
    ''' </summary>
    Private Sub DiagOnsetDOL(DataPointRuleSQL As String)
        Dim dt As DataTable
        Dim _OnsetDayOfLife As Long
        Dim row As DataRow

        If Trim(DataPointRuleSQL & "") = "" Then
            If modMsgBox.MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " + vbCrLf + vbCrLf +
                       "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OkCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            dt = Nothing
            Call CreateAndFillDt("Select DateIdentified + TimeIdentified as IdentifiedDateTime, " _
                         & " convert(datetime, convert(varchar,(DateIdentified + TimeIdentified) - " & DayFraction & ",1)) as FlowsheetIdentifiedDate, " _
                         & " convert(datetime, convert(varchar,(DateResolved + TimeResolved) - " & DayFraction & ",1)) as FlowsheetResolvedDate, " _
                         & "  InfantProblems.ProblemCodeID " _
                         & " from InfantProblems " _
                         & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID _
                         & " and (" & DataPointRuleSQL & ") Order by DateIdentified + TimeIdentified", dt, Nothing)

            ' The -1 is never emitted; when nothing matches, no data point is written at all.
            _OnsetDayOfLife = -1
            If dt.Rows.Count > 0 Then
                row = dt.Rows(0)
                _OnsetDayOfLife = DateDiff(DateInterval.Day, Infant.BirthDate.Value, DbDate(row.Item("IdentifiedDateTime")).Date) + 1
                CreateSimpleDataPoint(_AltAbbreviation, _OnsetDayOfLife.ToString, "string", Nothing)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Y/N test over the infant's medications. The join to MedicationCodes lets the rule refer to
    ''' GeneralMedicationID as well as InfantMedications columns.
    ''' </summary>
    Private Sub Med(DataPointRuleSQL As String)
        Dim dt As DataTable

        If Trim(DataPointRuleSQL & "") = "" Then
            If modMsgBox.MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " + vbCrLf +
                    vbCrLf + "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OkCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            dt = Nothing
            Call CreateAndFillDt("Select DateStarted + TimeStarted as StartedDateTime, " _
                         & " convert(datetime, convert(varchar,(DateStarted + TimeStarted) - " & DayFraction & ",1)) as FlowsheetStartedDate, " _
                         & "  InfantMedications.MedicationCodeID, GeneralMedicationID " _
                         & " from InfantMedications " _
                         & " Left join MedicationCodes on MedicationCodes.MedicationCodeID = InfantMedications.MedicationCodeID " _
                         & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID _
                         & " and (" & DataPointRuleSQL & ") Order by DateStarted + TimeStarted", dt, Nothing)

            If dt.Rows.Count = 0 Then
                CreateSimpleDataPoint(_AltAbbreviation, "N", "string", Nothing)
            Else
                CreateSimpleDataPoint(_AltAbbreviation, "Y", "string", Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Y/N test over the infant's procedures. The rule can refer only to InfantProcedures columns,
    ''' because no code table is joined.
    ''' </summary>
    Private Sub Proc(DataPointRuleSQL As String)
        Dim dt As DataTable

        If Trim(DataPointRuleSQL & "") = "" Then
            If modMsgBox.MsgBox("No rule was found that defined the " & _AltAbbreviation & " datapoint.  As a result, the data point cannot be extracted.  This may be the result of the software upgrade. " + vbCrLf +
                    vbCrLf + "Please use the data extract setup screen to re-enter a rule for this data point so that it can be extracted.", MsgBoxStyle.OkCancel, "Error Message") = MsgBoxResult.Cancel Then
                _ExtractWasCancelled = True
                Exit Sub
            End If
        Else
            dt = Nothing
            Call CreateAndFillDt("Select DateStarted + TimeStarted as StartedDateTime, " _
                         & " convert(datetime, convert(varchar,(DateStarted + TimeStarted) - " & DayFraction & ",1)) as FlowsheetStartedDate, " _
                         & "  InfantProcedures.ProcedureCodeID " _
                         & " from InfantProcedures " _
                         & " where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID _
                         & " and (" & DataPointRuleSQL & ") Order by DateStarted + TimeStarted", dt, Nothing)

            If dt.Rows.Count = 0 Then
                CreateSimpleDataPoint(_AltAbbreviation, "N", "string", Nothing)
            Else
                CreateSimpleDataPoint(_AltAbbreviation, "Y", "string", Nothing)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only when the last admission has a discharge date, and reads the newest discharge row
    ''' by DischargeDate.
    ''' </summary>
    Private Sub DischargeDispo()
        If Infant.LastAdmission.DischargeDate.HasValue Then
            Dim sql As String
            Dim result_Dt As DataTable
            sql = "select * from ListInfantDischargeDetail " _
            & "  where OrgID = '" & Replace(CurrentUser.OrgID, "'", "''") & "' and PatientID =" & Infant.PatientID & " order by DischargeDate desc"
            result_Dt = Nothing
            Call CreateAndFillDt(sql, result_Dt, Nothing)

            Dim dr As DataRow = result_Dt.Rows(0)

            ' The disposition code is followed by one space, and the four name fields are then
            ' joined with no separator, so whichever of them hold values run together.
            Dim result As String = DbStr(dr.Item("DischargeDispositionCodeID")) & " " &
                DbStr(dr.Item("OtherAgencyName")) &
                DbStr(dr.Item("LongTermProviderName")) &
                DbStr(dr.Item("HospitalName")) &
                DbStr(dr.Item("DeptName"))
            CreateSimpleDataPoint(_AltAbbreviation, result, "string", Nothing)

        End If
    End Sub
    ''' <summary>
    ''' Builds _dtDOLdays with one row per calendar date covered by each hospital stay, numbered by
    ''' day of life, and then fills in weight, weight percentile and post-menstrual age for each
    ''' date that has a weight. The length, head circumference and growth velocity columns are
    ''' created but not filled here.
    ''' </summary>
    Private Sub LoadDOLandWeightDays()
        Dim dsx As DataTable
        Dim dtx As DataTable
        Dim DischargeDate As DateTime
        Dim CurrentDate As Date
        Dim tempDate As DateTime
        Dim row As DataRow
        Dim dayrows As DataRow
        Dim dtRow As DataRow

        ' The table is created once and then cleared and rebuilt whenever a different infant is
        ' loaded.
        If IsNothing(_dtDOLdays) Then
            _dtDOLdays = New DataTable
            _dtDOLdays.Columns.Add("CalendarDate", System.Type.GetType("System.DateTime"))
            _dtDOLdays.Columns.Add("DayOfLife", System.Type.GetType("System.Int32"))
            _dtDOLdays.Columns.Add("PostMenstrAgeCurrent", System.Type.GetType("System.Int32"))
            _dtDOLdays.Columns.Add("WeightCurrent", System.Type.GetType("System.Decimal"))
            _dtDOLdays.Columns.Add("WeightPercentileCurrent", System.Type.GetType("System.String"))
            _dtDOLdays.Columns.Add("LengthCurrent", System.Type.GetType("System.Decimal"))
            _dtDOLdays.Columns.Add("LengthPercentileCurrent", System.Type.GetType("System.String"))
            _dtDOLdays.Columns.Add("HeadCircCurrent", System.Type.GetType("System.Decimal"))
            _dtDOLdays.Columns.Add("HeadCircPercentileCurrent", System.Type.GetType("System.String"))
            _dtDOLdays.Columns.Add("GVpast7day", System.Type.GetType("System.Decimal"))
            _dtDOLdays.Columns.Add("GVsinceRegainBirthWeight", System.Type.GetType("System.Decimal"))
        End If

        If Not Infant.PatientID = _InfantIDforDOLDays Then
            _dtDOLdays.Clear()

            dsx = Nothing

            Call CreateAndFillDt("Select AdmitID, " _
                & " AdmitDate, DischargeDate " _
                & " from ListInfantHospitalStays " _
                & " where OrgID = " & SQLStr(CurrentUser.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) _
                & " order by AdmitDate + AdmitTime ", dsx, Nothing)

            For Each dsxResultsRow As DataRow In dsx.Rows
                If IsDBNull(dsxResultsRow.Item("DischargeDate")) Then
                    ' An open stay runs to the current SQL Server time.
                    DischargeDate = SQLServerDateTime()
                Else
                    DischargeDate = DbDateTime(dsxResultsRow.Item("DischargeDate"))
                End If

                CurrentDate = DbDate(dsxResultsRow.Item("AdmitDate"))

                tempDate = CurrentDate.Date
                ' tempDate is at midnight, so the discharge date itself is included. Example:
                ' admit 3/1 and discharge 3/3 at 14:00 give rows for 3/1, 3/2 and 3/3.
                Do While tempDate <= DischargeDate
                    ' The date is compared only with the last row added, which drops the shared
                    ' boundary date when a stay starts on the day the previous one ended.
                    If _dtDOLdays.Rows.Count > 0 AndAlso tempDate = DbDate(_dtDOLdays.Rows(_dtDOLdays.Rows.Count - 1).Item("CalendarDate")) Then
                        tempDate = tempDate.AddDays(1) 'skip -- duplicate date
                    Else
                        dtRow = _dtDOLdays.NewRow()
                        dtRow.Item("CalendarDate") = tempDate
                        dtRow.Item("DayOfLife") = DateDiff(DateInterval.Day, Infant.BirthDate.Value, tempDate) + 1
                        _dtDOLdays.Rows.Add(dtRow)

                        tempDate = tempDate.AddDays(1)
                    End If
                Loop
            Next

            'weights
            dtx = Nothing

            Call CreateAndFillDt("Select Weight, " _
                & " DataDate " _
                & " from Vitals where " _
                & " PatientID = " & SQLInt(Infant.PatientID) & " and OrgID = " & SQLStr(CurrentUser.OrgID) _
                & " order by DataDate, DataTime", dtx, Nothing)

            ' Weights are read in date and time order and each one overwrites its day's value, so
            ' the last reading of a day is the one kept. Readings whose date falls outside every
            ' stay find no row and are ignored.
            For Each row In dtx.Rows
                Dim sql As String
                Dim rtnrow As DataRow()
                sql = "CalendarDate = " & SQLDate(DbDate(row.Item("DataDate")), True)
                rtnrow = _dtDOLdays.Select(sql)
                If rtnrow.Count <> 0 Then
                    dayrows = rtnrow(0)
                    dayrows.Item("WeightCurrent") = DbDec(row.Item("Weight"))
                    dayrows.Item("WeightPercentileCurrent") = GrowthPercentile(Infant, DbDec(row.Item("Weight")), DbDate(row.Item("DataDate")), GrowthChartEnum.Weight)

                    dayrows.Item("PostMenstrAgeCurrent") = PMAweeksInteger(Infant.GestationalAgeTotalDays.Value, Infant.BirthDate.Value, DbDate(dayrows.Item("CalendarDate")).Date)
                End If
            Next

            _InfantIDforDOLDays = Infant.PatientID
        End If

    End Sub

End Class


End Namespace
