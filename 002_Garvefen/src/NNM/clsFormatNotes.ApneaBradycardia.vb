' Builds data lines for a clinical note: infant medication courses, apnea and bradycardia event
' summaries, the last "Theo" medication level, one active diagnosis, and the latest consult. Each
' routine queries records for the current infant's organisation and patient, and most also filter
' on the active admission. Records are limited either by ClinicalDataTimeFrame or by the
' DataRetrievalStartDateTime/DataRetrievalEndDateTime window. Results go out through Print_Line as
' DataLine entries. Format_ABs_Lines picks the NrsABs flowsheet path or the ABs table path from
' NursingFlowsheetEnabled, and the shared drNoteLine's NoteLineCodeID decides whether the level,
' diagnosis and treatment lines follow.
Option Explicit On
Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' Prints one line per row returned by the caller's SQL. An open course whose planned end has
    ''' passed first opens the medication editor modally. The edited values are then copied back
    ''' into the row so the completed/ongoing checks below see the confirmed DateEnded. Example: a
    ''' course started on day 10 with 5 planned days has a planned end on day 15; the prompt appears
    ''' when the retrieval end is on day 15 or later and DateEnded is null.
    ''' </summary>
    Private Sub Process_ListInfantMedications(SQL As String)
        Dim dt As DataTable = Nothing, s As String = ""
        CreateAndFillDt(SQL, dt)
        For Each dr As DataRow In dt.Rows
            s = ""
            Dim DateStarted As Date = DbDate(dr.Item("DateStarted"))
            Dim PlannedEndDate As Date = DateStarted.AddDays(DbInt(dr.Item("planneddays")))
            ' The prompt fires when the planned end date falls on or before the retrieval end
            ' date and no end date is recorded.
            If PlannedEndDate <= DataRetrievalEndDateTime.Date And IsDBNull(dr.Item("DateEnded")) Then
                modMsgBox.MsgBox($"The planned days for {MedName(dr)} have been exceeded.  When you press OK you will be taken to the medication update screen to confirm the complete date or extend the planned days.", MsgBoxStyle.OkOnly, "Status Message")
                ' The editor is opened for the row's MedicationGivenID, so the query must return
                ' that column.
                Dim Medication As New frmNNMPatientMedications(Me.Infant, CInt(dr.Item("MedicationGivenID")))
                Medication.ShowDialog()
                ' Each column in the editor's entry table is written into dr by name, so the
                ' caller's query must return every one of those columns or the assignment throws.
                For Each dc As DataColumn In Medication.Entry.DataTable.Columns
                    dr.Item(dc.ColumnName) = Medication.Entry.Item(dc.ColumnName)
                Next
                Medication.Dispose()
            End If
            ' And does not short-circuit, so DbDate also receives DBNull when the course has not
            ' ended. A course counts as completed if it ended on or before the retrieval start
            ' day, or before the retrieval end day; one that ends on the end day or later still
            ' shows as "Day n of m".
            If Not IsDBNull(dr.Item("DateEnded")) And (DbDate(dr.Item("DateEnded")) < DataRetrievalStartDateTime.Date.AddDays(1) Or DbDate(dr.Item("DateEnded")) < DataRetrievalEndDateTime.Date) Then
                ' Completed courses are printed only when ContinuePrinting is set; otherwise s
                ' stays empty and the Trim check below skips the row.
                If DbBool(dr.Item("ContinuePrinting")) Then
                    s = MedName(dr) & ""
                    ' The count includes both end days. Example: started day 3, ended day 7 gives
                    ' DateDiff 4 + 1 = "5 day course completed."
                    If NursingFlowsheetEnabled = False Then s = s & "   " & (DateDiff(DateInterval.Day, DbDate(dr.Item("DateStarted")), DbDate(dr.Item("DateEnded"))) + 1).ToStrISO & " day course completed."
                End If
            ElseIf IsDBNull(dr.Item("DateStarted")) = False Then
                s = MedName(dr) & ""
                ' The day number counts the start day as day 1. Example: started day 10 with
                ' retrieval end on day 12 gives "Day 3 of" followed by the planned days.
                If NursingFlowsheetEnabled = False Then s = s & "     Day " & (DateDiff(DateInterval.Day, DbDate(dr.Item("DateStarted")), DataRetrievalEndDateTime.Date) + 1).ToStrISO & " of " & DbDbl(dr.Item("planneddays")).ToStrISODecimalPlaces(-1, "InfantMedications", "planneddays")
            Else
                ' Rows with no DateStarted are reported as ordered but not started.
                s = MedName(dr) & ""
                If NursingFlowsheetEnabled = False Then s = s & "     Ordered, not yet started."
            End If

            ' With the nursing flowsheet enabled, only the medication name is printed, so a blank
            ' name produces no line.
            If Trim(s) <> "" Then
                If DarFormat Then s = "D:  " & s
                Print_Line(s, 3, LineTypeEnum.DataLine)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A MedicationDisplayType setting of "brand" (any case) selects the brand name. It reads the
    ''' MedName column when the row's table has one, and BrandName otherwise. Every other setting
    ''' reads GenericName.
    ''' </summary>
    Private Function MedName(drMedData As DataRow) As String
        Dim Result As String
        If LCase(NNMConfigItem("MedicationDisplayType")) = "brand" Then
            If drMedData.Table.Columns.Contains("MedName") Then
                Result = DbStr(drMedData.Item("MedName")) & ""
            Else
                Result = DbStr(drMedData.Item("BrandName")) & ""
            End If
        Else
            Result = DbStr(drMedData.Item("GenericName")) & ""
        End If
        Return Result
    End Function

    ''' <summary>
    ''' PrintAllSummaries only matters on the flowsheet path; the ABs table path ignores it.
    ''' </summary>
    Private Sub Format_ABs_Lines(PrintAllSummaries As Boolean)
        If NursingFlowsheetEnabled Then
            Format_ABs_Lines_NursingFlowsheet(PrintAllSummaries)
        Else
            Format_ABs_Lines_Without_NursingFlowsheet()
        End If
    End Sub

    ''' <summary>
    ''' Prints up to three kinds of flowsheet entries from NrsABs: EVENT, OTHERENT and SUMMARY. All
    ''' three queries skip rows with revised = 1. Labels come from the "ABsEntryType" flowsheet
    ''' codes, so a missing code leaves its label empty.
    ''' </summary>
    Private Sub Format_ABs_Lines_NursingFlowsheet(PrintAllSummaries As Boolean)
        Dim SQL As String = "", X As String = "", AbsCount As Integer = 0, AbsCodes As String = ""
        Dim EventsText As String = "", OtherEventsText As String = "", SummaryText As String = ""
        Dim dt As DataTable = Nothing, dr As DataRow = Nothing

        Dim EntryTypes As DataTable = Garvefen.Flowsheet.NursingFlowsheetCodes.GetFlowsheetCodes("ABsEntryType", True, "").ToTable
        For Each drEntryType As DataRow In EntryTypes.Rows
            Select Case LCase(DbStr(drEntryType.Item("Code")))
                Case "event"
                    ' Event and other-entry labels get "(s)" because they follow a count, e.g. "3
                    ' " plus the label.
                    EventsText = DbStr(drEntryType.Item("CodeDescription")) & "(s)"
                Case "otherent"
                    OtherEventsText = DbStr(drEntryType.Item("CodeDescription")) & "(s)"
                Case "summary"
                    SummaryText = DbStr(drEntryType.Item("CodeDescription"))
                    ' Upper-cases only the first character and keeps the rest as stored, e.g.
                    ' "summary" becomes "Summary".
                    SummaryText = UCase(Left(SummaryText, 1)) & Right(SummaryText, Len(SummaryText) - 1)
            End Select
        Next

        SQL = "select * FROM NrsABs where NrsAbs.orgid = " & SQLStr(Me.Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Me.Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'EVENT' order by datadate desc, datatime desc"
        CreateAndFillDt(SQL, dt)
        ' When no events fall in the time frame, the latest event with an InternalActivity up to
        ' the retrieval end is used to print "No ... since" with its date and time.
        If dt.Rows.Count = 0 Then
            SQL = " SELECT top 1 *  FROM NrsABs  where NrsABs.orgid = " & SQLStr(Me.Infant.OrgID) & " AND PatientID = " & SQLInt(Me.Infant.PatientID) &
                " and AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) &
                " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
                " and revised <> 1  and EntryType = 'EVENT' and InternalActivity is not null  order by datadate desc, datatime desc"
            CreateAndFillDt(SQL, dt)
            If dt.Rows.Count = 0 Then
                X = "No " & EventsText
                If DarFormat Then X = "D:  " & X
                Print_Line(X, 3, LineTypeEnum.DataLine)
            Else
                dr = dt.Rows(0)
                X = "No " & EventsText & " since " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime"))
                If DarFormat Then X = "D:  " & X
                Print_Line(X, 3, LineTypeEnum.DataLine)
            End If
        Else
            Dim ACL As String = ""
            ' Activity values from every event row in the window are gathered into one list and
            ' turned into display text by GetEntriesSTRINGFromFlowsheetCodeIDList.
            For Each dr In dt.Rows
                ACL = CCM(ACL, DbStr(dr.Item("InternalActivity")), ", ")
            Next

            ' The count is the number of event rows, not the number of distinct activities.
            AbsCount = dt.Rows.Count
            AbsCodes = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(ACL)
            X = AbsCount.ToStrISO & " " & EventsText
            X = CCM(X, AbsCodes, " related to ")
            If DarFormat Then X = "D:  " & X
            Print_Line(X, 3, LineTypeEnum.DataLine)
        End If

        AbsCount = 0
        AbsCodes = ""
        SQL = "select NrsAbs.* from NrsAbs " &
            " where NrsAbs.orgid = " & SQLStr(Me.Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Me.Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame &
            " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'OTHERENT' order by datadate desc, datatime desc"
        CreateAndFillDt(SQL, dt)
        Dim OtherEvents As String = ""
        For Each dr In dt.Rows
            OtherEvents = CCM(OtherEvents, DbStr(dr.Item("InternalActivity")), ", ")
        Next

        AbsCount = dt.Rows.Count
        AbsCodes = Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(OtherEvents)

        ' Unlike events, other entries print nothing when there are none.
        If AbsCount > 0 Then
            X = AbsCount.ToStrISO & " " & OtherEventsText
            X = CCM(X, AbsCodes, " related to ")
            If DarFormat Then X = "D:  " & X
            Print_Line(X, 3, LineTypeEnum.DataLine)
        End If

        ' By default only the newest summary is printed; with PrintAllSummaries every summary in
        ' the time frame is printed, oldest first.
        If PrintAllSummaries = False Then
            SQL = "select top 1 NrsAbs.NrsABsID, NrsAbs.DataDate, NrsAbs.DataTime, NrsAbs.InternalObservation " &
                "FROM NrsABs  where NrsAbs.orgid = " & SQLStr(Me.Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Me.Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'SUMMARY' order by datadate desc, datatime desc"
        Else
            SQL = "select NrsAbs.NrsABsID, NrsAbs.DataDate, NrsAbs.DataTime, NrsAbs.InternalObservation " &
                "FROM NrsABs  where NrsAbs.orgid = " & SQLStr(Me.Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Me.Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'SUMMARY' order by datadate, datatime"
        End If
        CreateAndFillDt(SQL, dt)

        For Each dr In dt.Rows
            X = SummaryText & "  for " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime")) & ": "
            ' InternalObservation holds a list of flowsheet code IDs that is converted to readable
            ' text.
            X = X & Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(dr.Item("InternalObservation"))) & " "
            If DarFormat Then X = "D:  " & X
            Print_Line(X, 3, LineTypeEnum.DataLine)
        Next

        ' On this path the treatment-related lines appear only for the ABS and CARDV1 note line
        ' codes. On the ABs table path, the active diagnosis line prints for every code.
        If DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "ABS" Or DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "CARDV1" Then
            LastMedLevel("Theo")
            Print_Active_Diagnosis("530.1B")
            Ordered_Meds_For("ABTreatment")
        End If
    End Sub


    ''' <summary>
    ''' Reads the ABs table. It uses the newest record in the time frame with nonzero
    ''' SignificantEvents. Failing that, it reports days since the last such record up to the
    ''' retrieval end. Failing that, it prints a fixed no-events line. None of these lines get the
    ''' "D:  " prefix.
    ''' </summary>
    Private Sub Format_ABs_Lines_Without_NursingFlowsheet()
        Dim X As String = Nothing, FLRecs As DataTable = Nothing
        Dim ApneaDesc As String = ""

        CreateAndFillDt("Select top 1 * from ABs where  orgid = " & SQLStr(Me.Infant.OrgID) & " and PatientID = " & SQLInt(Me.Infant.PatientID) &
                        "   and AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and SignificantEvents <> 0  order by datadate desc, datatime desc", FLRecs)

        If FLRecs.Rows.Count = 0 Then
            CreateAndFillDt("Select * from ABs where  orgid = " & SQLStr(Me.Infant.OrgID) & " and PatientID = " & SQLInt(Me.Infant.PatientID) &
                            "   and AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) &
                            " and DataDate <= " & SQLDate(DataRetrievalEndDateTime.Date, True) &
                            " and SignificantEvents <> 0  order by datadate desc, datatime desc", FLRecs)
            If FLRecs.Rows.Count = 0 Then
                X = "No Apnea & Bradycardia events."
                Print_Line(X, 3, LineTypeEnum.DataLine)
                ' This branch exits early, so Ordered_Meds_For is never reached when there are no
                ' events at all.
                If DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "ABS" Or DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "CARDV1" Then LastMedLevel("Theo")
                Print_Active_Diagnosis("530.1B")
                Exit Sub
            End If

            Dim drABs As DataRow = FLRecs.Rows(0)
            ' DateDiff counts days between the record's date and the retrieval end day. Example:
            ' last events on day 5 and retrieval end on day 9 give "None for 4 days ".
            X = "None for " & DateDiff(DateInterval.Day, DbDate(drABs.Item("DataDate")), DataRetrievalEndDateTime.Date).ToStrISO & " days "
            Print_Line(X, 3, LineTypeEnum.DataLine)
            If DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "ABS" Or DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "CARDV1" Then LastMedLevel("Theo")
        Else
            Dim drABs As DataRow = FLRecs.Rows(0)
            If IsDBNull(drABs.Item("SignificantEvents")) = False Then

                X = DbDbl(drABs.Item("SignificantEvents")).ToStrISODecimalPlaces(-1, "ABs", "SignificantEvents") & " events   "

                If IsDBNull(drABs.Item("APs")) = False Then X = X & DbDbl(drABs.Item("APs")).ToStrISODecimalPlaces(-1, "ABs", "APs") & " A   "
                If IsDBNull(drABs.Item("Abs")) = False Then X = X & DbDbl(drABs.Item("Abs")).ToStrISODecimalPlaces(-1, "ABs", "Abs") & " AB   "
                If IsDBNull(drABs.Item("Bs")) = False Then X = X & DbDbl(drABs.Item("Bs")).ToStrISODecimalPlaces(-1, "ABs", "Bs") & " B   "
                ' When both flags are set the text reads "At Rest and Feeding Related". With only
                ' one flag it reads "At Rest" or "Feeding Related", and with neither it is empty.
                ApneaDesc = If(DbBool(drABs.Item("AtRest")), "At Rest", "")
                If DbBool(drABs.Item("FeedingRelated")) Then
                    If Trim(ApneaDesc) <> "" Then ApneaDesc = ApneaDesc & " and Feeding Related" Else ApneaDesc = "Feeding Related"
                End If
                X = X & ApneaDesc
                If Trim(X) <> "" Then Print_Line(X, 3, LineTypeEnum.DataLine)

                ' The desaturation count goes on its own line after the event breakdown.
                If IsDBNull(drABs.Item("DesatEpisodes")) = False Then
                    X = DbDbl(drABs.Item("DesatEpisodes")).ToStrISODecimalPlaces(-1, "ABs", "DesatEpisodes") & " of the episodes with desaturation"
                    Print_Line(X, 3, LineTypeEnum.DataLine)
                End If
            End If
        End If
        ' Reached after both the events-found and days-since branches.
        Print_Active_Diagnosis("530.1B")
        If DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "ABS" Or DbStr(drNoteLine.Item("NoteLineCodeID")).ToUpper = "CARDV1" Then
            Ordered_Meds_For("ABTreatment")
        End If

    End Sub

    ''' <summary>
    ''' Prints the newest MedLevelDetails result for the given medication code at or before the
    ''' retrieval end. The note's time frame is not applied, so an older level can still appear.
    ''' Nothing is printed when no result exists. The WHERE conditions on MedLevel columns drop
    ''' detail rows that have no matching MedLevel, so the left join acts like an inner join.
    ''' </summary>
    Private Sub LastMedLevel(MedType As String)
        Dim dt As DataTable = Nothing
        CreateAndFillDt("Select top 1 MedLevelDetails.*, MedLevelDetails.Timing, MedLevel.DataDate, MedLevel.DataTime " &
                        "from MedLevelDetails  " &
                        " left join MedLevel on MedLevelDetails.MedLevelID = MedLevel.MedLevelID " &
                        " where MedLevel.orgid = " & SQLStr(Me.Infant.OrgID) & " and MedLevel.PatientID = " & SQLInt(Me.Infant.PatientID) &
                        " and MedLevel.AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) &
                        " and MedLevelDetails.MedicationCodeID = " & SQLStr(MedType) &
                        " and MedLevel.DataDate + MedLevel.Datatime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
                        " and MedLevelDetails.Result is not null " &
                        " order by datadate desc, datatime desc", dt)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim X As String = ""
        Dim drMedLevel As DataRow = dt.Rows(0)
        ' The result is printed as stored, followed by the timing description for its Timing code
        ' and the combined date and time.
        X = "Last " & MedType & " level was " & DbStr(drMedLevel.Item("Result")) & " " &
            Garvefen.Flowsheet.NursingFlowsheetCodes.GetMedLevelTimingDesc(DbStr(drMedLevel.Item("Timing"))) &
            " on " & DbDateTimeCombineStr(drMedLevel.Item("DataDate"), drMedLevel.Item("DataTime"))
        Print_Line(X, 3, LineTypeEnum.DataLine)
    End Sub

    ''' <summary>
    ''' Looks up the problem across the patient's records without an admission filter, keeping only
    ''' those with status 'Active'. Only the first matching row's description is printed.
    ''' </summary>
    Private Sub Print_Active_Diagnosis(DiagCodeID As String)
        Dim dt As DataTable = Nothing
        CreateAndFillDt("select ProblemCodes.Description as description from InfantProblems left outer join ProblemCodes on " &
            " InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " &
            " where orgid = " & SQLStr(Me.Infant.OrgID) & " and PatientID = " & SQLInt(Me.Infant.PatientID) &
            " and InfantProblems.ProblemCodeID = " & SQLStr(DiagCodeID) & " and DiagnosisStatusCodeID = 'Active'", dt)
        If dt.Rows.Count = 0 Then Exit Sub
        Dim x As String = DbStr(dt.Rows(0).Item("Description")) & " is an Active Diagnosis"
        Print_Line(x, 3, LineTypeEnum.DataLine)
    End Sub

    ''' <summary>
    ''' Uses consult comments by the note's CreatedForUserID from the 24 hours up to NoteDateTime,
    ''' both ends included. Only the newest one is reported.
    ''' </summary>
    Private Sub Format_ConsultText_Lines()
        Dim dtConsults As DataTable = Nothing
        CreateAndFillDt("Select * from ConsultComments where " &
            " orgid = " & SQLStr(Me.Infant.OrgID) & " and " &
            " PatientID = " & SQLInt(Me.Infant.PatientID) &
            " and AdmitID = " & SQLInt(Me.Infant.ActiveAdmission.AdmitID) &
            " and Performedby = " & SQLStr(drPatientNotes.Item("CreatedForUserID")) &
            " and DataDate + DataTime > = " & SQLDateTime(NoteDateTime.AddDays(-1), True) &
            " and DataDate + DataTime < = " & SQLDateTime(NoteDateTime, True) &
            " order by datadate desc, datatime desc", dtConsults)
        If dtConsults.Rows.Count >= 1 Then
            Dim dtMedStaff As DataTable = Nothing, MedPrev As String = ""
            CreateAndFillDt("Select FirstName, MiddleName, LastName, Active, StaffCategory from MedicalStaff where MedicalStaffID = " &
                SQLStr(dtConsults.Rows(0).Item("PerformedBy")), dtMedStaff)
            ' If the performing staff member is not found, the routine exits and no consult line
            ' is printed at all.
            If dtMedStaff.Rows.Count = 0 Then MedPrev = "" : Exit Sub
            MedPrev = FormatedName(dtMedStaff.Rows(0).Item("FirstName"), dtMedStaff.Rows(0).Item("MiddleName"), dtMedStaff.Rows(0).Item("LastName"))

            '   Get the consult type
            Dim dtSpecialties As DataTable = Nothing, ConsultType As String = ""
            CreateAndFillDt("Select Name from Specialties where SpecialtyID = " &
                SQLStr(dtConsults.Rows(0).Item("ConsultType")), dtSpecialties)
            ' An unknown specialty leaves ConsultType empty, so the line starts with " consult
            ' performed by".
            If dtSpecialties.Rows.Count = 0 Then ConsultType = "" Else ConsultType = DbStr(dtSpecialties.Rows(0).Item("Name"))

            Dim X As String
            X = ConsultType & " consult performed by " & MedPrev & " on " & DbDateTimeCombineStr(dtConsults.Rows(0).Item("DataDate"), dtConsults.Rows(0).Item("DataTime"))
            Print_Line(X, 3, LineTypeEnum.DataLine)
            ' Comments are printed as a separate line after the heading line, only when present.
            If IsDBNull(dtConsults.Rows(0).Item("Comments")) = False Then
                X = DbStr(dtConsults.Rows(0).Item("Comments"))
                Print_Line(X, 3, LineTypeEnum.DataLine)
            End If
        End If

    End Sub
End Class
End Namespace
