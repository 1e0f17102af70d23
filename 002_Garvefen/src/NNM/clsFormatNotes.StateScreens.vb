' Formats the skin, parent-care, special lab, state blood screen, temperature, toxicology and
' transfusion sections of a clinical note. Each routine builds a SQL string scoped to the current
' Infant's OrgID, PatientID and active AdmitID, fills a DataTable through CreateAndFillDt, and
' turns the rows into text handed to Print_Line with a level number and LineTypeEnum.DataLine. The
' time window comes from the shared ClinicalDataTimeFrame fragment or from
' DataRetrievalStartDateTime and DataRetrievalEndDateTime. DarFormat adds a "D:  " prefix to most
' lines. NursingFlowsheetEnabled decides whether temperature and transfusion data come from the
' flowsheet tables or from the Vitals and Transfusions tables.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports System.Object
Imports Microsoft.VisualBasic
Imports C1.Win.C1TrueDBGrid
Imports System.Drawing

Imports System.Text  'for StringBuilder build of file
Imports System.IO    'for StreamWriter and StringWriter objects build of file
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Garvefen.Flowsheet

Namespace NNM


Partial Public Class clsFormatNotes

#Region " Public and External-Use Functions and Subs "

    ''' <summary>
    ''' Reads only the newest non-revised assessment in the time frame. Breakdown and rash each get
    ''' their own line, and only when that column is non-blank, so a row with blank breakdown but
    ''' filled rash prints just one "Rash: ... (as of ...)" line.
    ''' </summary>
    Private Sub Format_SkinIntegrity_Lines()

        Dim strT As String

        ' "top 1" with datadate desc, datatime desc picks the latest entry. ClinicalDataTimeFrame
        ' is spliced between WHERE conditions, so it has to be either empty or a complete
        ' condition fragment that carries its own leading connector.
        Dim sqlstr As String = "Select top 1 datadate, datatime, InternalIntBreakdownText, InternalIntRashText  from NrsAssessments"
        sqlstr &= " where  orgid = " & SQLStr(Infant.OrgID)
        sqlstr &= " and PatientID = " & SQLInt(Infant.PatientID)
        sqlstr &= ClinicalDataTimeFrame
        sqlstr &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstr &= " and revised = 0  order by datadate desc, datatime desc"
        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstr, Dt, Nothing)
        ' No qualifying assessment means this section prints nothing at all.
        If Dt.Rows.Count = 0 Then Exit Sub

        Dim Row As DataRow = Dt.Rows(0)
        If Trim$(DbStr(Row.Item("InternalIntBreakdownText"))) <> "" Then
            strT = "Breakdown: "
            ' The raw column value goes to GetEntriesSTRINGFromFlowsheetCodeIDList, and the text
            ' it returns is what appears after the label.
            strT += Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(Row.Item("InternalIntBreakdownText")))

            strT &= "  (as of " & DbDateTimeCombineStr(Row.Item("DataDate"), Row.Item("DataTime")) & ")"

            ' The prefix is applied after the timestamp is added so that it lands at the very
            ' start of the finished line.
            If DarFormat Then strT = "D:  " & strT
            Print_Line(strT, 3, LineTypeEnum.DataLine)
        End If
        If Trim$(DbStr(Row.Item("InternalIntRashText"))) <> "" Then
            strT = "Rash: "
            strT += Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(Row.Item("InternalIntRashText")))

            strT &= "  (as of " & DbDateTimeCombineStr(Row.Item("DataDate"), Row.Item("DataTime")) & ")"

            If DarFormat Then strT = "D:  " & strT
            Print_Line(strT, 3, LineTypeEnum.DataLine)
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the nursing flowsheet is enabled. It prints one line per non-revised
    ''' parent-care row in ascending date/time order, whereas most other sections here list newest
    ''' first.
    ''' </summary>
    Private Sub Format_Social_Lines()

        Dim strT As String

        If NursingFlowsheetEnabled Then
            strT = ""

            Dim sqlstr As String = "Select InternalPerson, InteventionLength, InternalParentProvidedsText, DataDate, DataTime from NrsParentCares where  orgid = " & SQLStr(Infant.OrgID)
            sqlstr &= " and PatientID = " & SQLInt(Infant.PatientID)
            sqlstr &= ClinicalDataTimeFrame
            sqlstr &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
            sqlstr &= " and revised = 0  order by datadate, datatime"
            Dim Dt As DataTable = Nothing
            CreateAndFillDt(sqlstr, Dt, Nothing)

            For Each row As DataRow In Dt.Rows
                ' Reset per row so text from the previous row never carries into the next line.
                strT = ""
                If Trim$(DbStr(row.Item("InternalPerson"))) <> "" Then
                    strT += Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(row.Item("InternalPerson")))
                End If
                If Not IsDBNull(row.Item("InteventionLength")) Then
                    ' Example: person text "Mother" and length 15 give "Mother for 15 minutes". If
                    ' the person text is blank, the line starts with " for 15 minutes".
                    strT = strT & " for " & ToStrISODecimalPlaces(DbDbl(row.Item("InteventionLength")), -1, "NrsParentCares", "InteventionLength") & " minutes"
                End If
                If Trim$(DbStr(row.Item("InternalParentProvidedsText"))) <> "" Then
                    strT = strT & ", provided: " & Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(row.Item("InternalParentProvidedsText")))
                End If
                ' A row with all three fields empty leaves strT blank and is skipped, so no line
                ' consisting only of a timestamp is printed.
                If Trim$(strT) <> "" Then
                    strT &= "  (" & DbDateTimeCombineStr(row.Item("DataDate"), row.Item("DataTime")) & ")"
                    If DarFormat Then strT = "D:  " & strT
                    Print_Line(strT, 3, LineTypeEnum.DataLine)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' RetrieveType is compared in lower case. "timeframe" adds ClinicalDataTimeFrame, while
    ''' "summary" leaves it out and covers the whole admission. Only these two values build a query.
    ''' </summary>
    Private Sub Format_SpecialLabs_Lines(ByVal RetrieveType As String)

        'RetrieveType - can be "timeframe" or "summary"
        Dim sqlstr As String = ""
        Dim strT As String = ""

        Select Case LCase(RetrieveType)
            Case "timeframe"
                ' The left join keeps exams whose LabName has no matching SpecialExamId; for those
                ' rows the lab alias comes back null.
                sqlstr = "Select SpecialExam.*, SpecialLabExamCodes.SpecialExamName as lab from SpecialExam"
                sqlstr &= " left join SpecialLabExamCodes on SpecialExam.LabName = SpecialLabExamCodes.SpecialExamId"
                sqlstr &= " where  orgid = " & SQLStr(Infant.OrgID)
                sqlstr &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
                sqlstr &= ClinicalDataTimeFrame
                sqlstr &= " and PatientID = " & SQLInt(Infant.PatientID)
                ' Only exams flagged with a nonzero IncludeOnNote reach the note.
                sqlstr &= " and IncludeOnNote <> 0 "
                sqlstr &= " order by datadate desc, datatime desc"
            Case "summary"
                sqlstr = "Select SpecialExam.*, SpecialLabExamCodes.SpecialExamName as lab from SpecialExam"
                sqlstr &= " left join SpecialLabExamCodes on SpecialExam.LabName = SpecialLabExamCodes.SpecialExamId"
                sqlstr &= " where  orgid = " & SQLStr(Infant.OrgID)
                sqlstr &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
                sqlstr &= " and PatientID = " & SQLInt(Infant.PatientID)
                sqlstr &= " and IncludeOnNote <> 0 "
                sqlstr &= " order by datadate desc, datatime desc"
        End Select

        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstr, Dt, Nothing)
        ' strT starts empty and is cleared again after each Print_Line, so every exam begins a
        ' fresh line.
        For Each row As DataRow In Dt.Rows
            ' The lab name is added only when LabName is set; otherwise the line begins with the
            ' two spaces before the date.
            If Not (IsDBNull(row.Item("LabName"))) Then strT += DbStr(row.Item("lab"))
            strT = strT & "  " & DbDateTimeCombineStr(row.Item("DataDate"), row.Item("DataTime"))
            If Not (IsDBNull(row.Item("LabValue"))) Then
                strT = strT & "  Lab Value: " & (ToStrISODecimalPlaces(DbDbl(row.Item("LabValue")), -1, "SpecialExam", "LabValue"))
            End If
            If Not (IsDBNull(row.Item("bloodtaken"))) Then
                strT = strT & "  Blood Taken: " & (ToStrISODecimalPlaces(DbDbl(row.Item("bloodtaken")), -1, "SpecialExam", "bloodtaken"))
            End If
            ' Normal and positive are combined. When Normal has a value, the "Results:" label is
            ' already present, so positive adds only a bare "Positive" or "Negative". Example:
            ' Normal false and positive true give "  Results: Abnormal  Positive".
            If Not (IsDBNull(row.Item("Normal"))) Then
                If DbBool(row.Item("Normal")) Then
                    strT += "  Results: Normal"
                Else
                    strT += "  Results: Abnormal"
                End If
            End If
            If Not (IsDBNull(row.Item("positive"))) Then
                If DbBool(row.Item("positive")) Then
                    If Not (IsDBNull(row.Item("Normal"))) Then
                        strT += "  Positive"
                    Else
                        ' Without a Normal value, the positive flag supplies the "Results:" label
                        ' itself.
                        strT += "  Results: Positive"
                    End If
                Else
                    If Not (IsDBNull(row.Item("Normal"))) Then
                        strT += "  Negative"
                    Else
                        strT += "  Results: Negative"
                    End If
                End If
            End If
            If DbStr(row.Item("Comments")) <> "" Then strT = strT & "  Comments: " & DbStr(row.Item("Comments"))

            ' Unlike the other sections in this code, these lines get no DarFormat prefix.
            Print_Line(strT, 3, LineTypeEnum.DataLine)
            strT = ""
        Next
    End Sub

    ''' <summary>
    ''' Timeframe True limits specimens to those between the retrieval start and end; False takes
    ''' every specimen up to the end date/time. Each screen prints a submission line at level 3, a
    ''' status line at level 4, then its detail results at level 5.
    ''' </summary>
    Private Sub Format_State_Screens(ByVal Timeframe As Boolean)
        'Timeframe - true if using time frames to limit data format.  False for summary.
        Dim sqlstring As String = ""
        Dim strT As String = ""

        If Timeframe = True Then
            sqlstring = "Select * from InfantBloodScreens"
            sqlstring &= " where OrgID = " & SQLStr(Infant.OrgID)
            sqlstring &= " and PatientID = " & SQLInt(Infant.PatientID)
            sqlstring &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
            ' Adding specimandate and specimantime in SQL forms one timestamp, and both bounds are
            ' inclusive.
            sqlstring += " and specimandate + specimantime >= " & SQLDateTime(DataRetrievalStartDateTime, True)
            sqlstring += " and specimandate + specimantime <= " & SQLDateTime(DataRetrievalEndDateTime, True)
            ' Sorting is by date only, so screens on the same day have no guaranteed order by
            ' time.
            sqlstring &= " order by SpecimanDate desc "
        Else
            sqlstring = "Select * from InfantBloodScreens"
            sqlstring &= " where OrgID = " & SQLStr(Infant.OrgID)
            sqlstring &= " and PatientID = " & SQLInt(Infant.PatientID)
            sqlstring &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
            sqlstring += " and specimandate + specimantime <= " & SQLDateTime(DataRetrievalEndDateTime, True)
            sqlstring &= " order by SpecimanDate desc "
        End If

        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)

        ' One detail query runs per screen row. The left outer join keeps details whose code has
        ' no description, and rows are sorted by Description.
        For Each Row As DataRow In Dt.Rows
            sqlstring = "Select InfantBloodScreenDetails.*, Description "
            sqlstring &= " from InfantBloodScreenDetails "
            sqlstring &= " left outer join BloodScreenCodes on InfantBloodScreenDetails.BloodScreenCodeID = BloodScreenCodes.BloodScreenCodeID "
            sqlstring &= " where OrgID = " & SQLStr(Infant.OrgID)
            sqlstring &= " and InfantBloodScreenID = " & SQLInt(Row.Item("InfantBloodScreenID"))
            sqlstring &= " order by Description"
            Dim Dt2 As DataTable = Nothing
            CreateAndFillDt(sqlstring, Dt2, Nothing)

            Dim SomethingGoingOn As Boolean = False
            Dim objvenue As Object
            strT = "Submitted: " & ToStrISODateFmt(DbDate(Row.Item("SpecimanDate")))
            ' The in-house phrase and the other-hospital phrase are independent, so both can
            ' appear on one line.
            If DbBool(Row.Item("ScreenAtOurHospitalOutsideNICU")) Then strT &= " at our hospital outside of NICU"
            If DbStr(Row.Item("ScreenAtOtherHospitalID")) <> "" Then
                ' The hospital name is looked up by ID for each screen and appended only when the
                ' lookup returns something.
                objvenue = ExecScalar("Select Name from Hospitals where HospitalID = " & SQLStr(Row.Item("ScreenAtOtherHospitalID")), Nothing, False)
                If objvenue IsNot Nothing Then
                    strT &= " at " & DbStr(objvenue)
                End If
            End If

            If DarFormat Then strT = "D:  " & strT
            Print_Line(strT, 3, LineTypeEnum.DataLine)

            strT = ""
            ' "No results received" is used only when all five flags are false and there are no
            ' detail rows. If the flags are all false but detail rows exist, strT stays empty, and
            ' an empty or "D:  " status line is still printed at level 4.
            If DbBool(Row.Item("SpecimanRejected")) = False And DbBool(Row.Item("FormRejected")) = False And DbBool(Row.Item("ResultsReceived")) = False And DbBool(Row.Item("ResultsPositive")) = False And DbBool(Row.Item("ParentsNotifiedofPositive")) = False And Dt2.Rows.Count = 0 Then
                strT &= "No results received"
            Else
                ' SomethingGoingOn tracks whether "Status: " has already been written: the first
                ' true flag gets that label and later ones are joined with ", ". Example:
                ' FormRejected and ResultsPositive true give "Status: Form rejected, Results
                ' abnormal".
                If DbBool(Row.Item("SpecimanRejected")) = True Then
                    SomethingGoingOn = True
                    strT &= "Status: Specimen rejected"
                End If
                If DbBool(Row.Item("FormRejected")) = True Then
                    If SomethingGoingOn = True Then
                        strT &= ", Form rejected"
                    Else
                        SomethingGoingOn = True
                        strT &= "Status: Form rejected"
                    End If
                End If
                If DbBool(Row.Item("ResultsReceived")) = True Then
                    If SomethingGoingOn = True Then
                        strT &= ", Results normal"
                    Else
                        SomethingGoingOn = True
                        strT &= "Status: Results normal"
                    End If
                End If
                If DbBool(Row.Item("ResultsPositive")) = True Then
                    If SomethingGoingOn = True Then
                        strT &= ", Results abnormal"
                    Else
                        SomethingGoingOn = True
                        strT &= "Status: Results abnormal"
                    End If
                End If
                If DbBool(Row.Item("ParentsNotifiedofPositive")) = True Then
                    If SomethingGoingOn = True Then
                        strT &= ", Parents notified of abnormal result"
                    Else
                        SomethingGoingOn = True
                        strT &= "Status: Parents notified of abnormal result"
                    End If
                End If
            End If

            If DarFormat Then strT = "D:  " & strT
            Print_Line(strT, 4, LineTypeEnum.DataLine)
            ' The header is printed only when detail rows follow it.
            If Dt2.Rows.Count > 0 Then
                strT = "The following screens were reported: "
                Print_Line(strT, 4, LineTypeEnum.DataLine)
            End If

            For Each Row2 As DataRow In Dt2.Rows
                strT = DbStr(Row2.Item("Description")) & ": " & DbStr(Row2.Item("Result"))
                Print_Line(strT, 5, LineTypeEnum.DataLine)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Routes to the flowsheet or non-flowsheet version; Exit Sub keeps both from running.
    ''' </summary>
    Private Sub Format_Thermoreg_Lines()

        If NursingFlowsheetEnabled Then
            Format_Thermoreg_Lines_NursingFlowsheet()
            Exit Sub
        End If

        Format_Thermoreg_Lines_Without_NursingFlowsheet()
    End Sub
    ''' <summary>
    ''' Prints at most one line, built from the latest non-revised vitals row in the time frame that
    ''' has either patient temperature.
    ''' </summary>
    Private Sub Format_Thermoreg_Lines_NursingFlowsheet()

        Dim strline As String = ""

        Dim sqlstring As String = "Select top 1 * from nrsVitals1 where  orgid = " & SQLStr(Infant.OrgID)
        sqlstring &= " and PatientID = " & SQLInt(Infant.PatientID)
        sqlstring &= ClinicalDataTimeFrame
        sqlstring &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstring &= " and Revised = 0 "
        sqlstring &= " and (TempPTUnspecified is not null or TempPTAxillary is not null) "
        sqlstring &= " order by datadate desc, datatime desc"
        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)
        ' No row with a patient temperature means no temperature line.
        If Dt.Rows.Count = 0 Then Exit Sub

        Dim currentrow As DataRow = Dt.Rows(0)
        ' The unspecified reading takes priority over axillary. The query guarantees at least one
        ' of the two is non-null, so the Else branch always has a value.
        If Not (IsDBNull(currentrow.Item("TempPTUnspecified"))) Then
            strline = strline & "Temp PT: " & (ToStrISODecimalPlaces(DbDbl(currentrow.Item("TempPTUnspecified")), -1, "nrsVitals1", "TempPTUnspecified"))
        Else
            strline = strline & "Axillary Temp PT: " & (ToStrISODecimalPlaces(DbDbl(currentrow.Item("TempPTAxillary")), -1, "nrsVitals1", "TempPTAxillary"))
        End If

        If Not (IsDBNull(currentrow.Item("TempISC"))) Then
            strline = strline & "  Temp ISC: " & (ToStrISODecimalPlaces(DbDbl(currentrow.Item("TempISC")), -1, "nrsVitals1", "TempISC"))
        End If

        If Not (IsDBNull(currentrow.Item("SetTempISC"))) Then
            strline = strline & "  Set Temp ISC: " & (ToStrISODecimalPlaces(DbDbl(currentrow.Item("SetTempISC")), -1, "nrsVitals1", "SetTempISC"))
        End If

        ' The environment type and temperature are printed only together; if either is null, both
        ' are left out.
        If Not IsDBNull(currentrow.Item("TempEnvID")) AndAlso Not IsDBNull(currentrow.Item("TempofEnv")) Then
            strline = strline & "  ENV: " & DbStr(currentrow.Item("TempEnvID"))
            strline = strline & "  Temp ENV: " & ToStrISODecimalPlaces(DbDbl(currentrow.Item("TempofEnv")), -1, "nrsVitals1", "TempofEnv")
        End If

        strline = strline & "  taken on: " & DbDateTimeCombineStr(currentrow.Item("DataDate"), currentrow.Item("DataTime"))

        If DarFormat Then strline = "D:  " & strline
        Print_Line(strline, 3, LineTypeEnum.DataLine)
    End Sub
    ''' <summary>
    ''' Uses the Vitals table's latest row with a non-null Tempr inside the time frame. This query
    ''' has no Revised filter.
    ''' </summary>
    Private Sub Format_Thermoreg_Lines_Without_NursingFlowsheet()

        Dim strline As String = ""

        Dim sqlstring As String = "Select top 1 * from Vitals where  orgid = " & SQLStr(Infant.OrgID)
        sqlstring &= " and PatientID = " & SQLInt(Infant.PatientID)
        sqlstring &= ClinicalDataTimeFrame
        sqlstring &= " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstring &= " and Tempr is not null  order by datadate desc, datatime desc"
        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)
        If Dt.Rows.Count > 0 Then
            strline = strline & "Temp: " & (ToStrISODecimalPlaces(DbDbl(Dt.Rows(0).Item("Tempr")), -1, "Vitals", "Tempr"))
            strline = strline & "  taken on: " & DbDateTimeCombineStr(Dt.Rows(0).Item("DataDate"), Dt.Rows(0).Item("DataTime"))
            If DarFormat Then strline = "D:  " & strline
            Print_Line(strline, 3, LineTypeEnum.DataLine)
        End If

    End Sub

    ''' <summary>
    ''' Has no lower time bound, so every drug screen in the admission up to the retrieval end is
    ''' listed, newest first.
    ''' </summary>
    Private Sub Format_Toxicology_Lines()
        Dim sqlstring As String

        Dim strT As String = ""

        sqlstring = "select resultsummary, DataDate, DataTime from DrugScreen"
        sqlstring += " where  orgid = " & SQLStr(Infant.OrgID)
        sqlstring += " and patientid = " & SQLInt(Infant.PatientID)
        sqlstring += " and admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstring += " and DataDate + DataTime <=" & SQLDateTime(DataRetrievalEndDateTime, True)
        sqlstring += " order by datadate desc, datatime desc"

        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)

        For Each Row As DataRow In Dt.Rows
            ' Rows with a blank ResultSummary produce an empty strT and are skipped by the check
            ' below.
            If Trim$(DbStr(Row.Item("ResultSummary"))) <> "" Then
                strT = DbStr(Row.Item("ResultSummary")) & _
                       "  on " & DbDateTimeCombineStr(Row.Item("DataDate"), Row.Item("DataTime"))
            Else
                strT = ""
            End If

            If Trim$(strT) <> "" Then
                If DarFormat Then strT = "D:  " & strT
                Print_Line(strT, 3, LineTypeEnum.DataLine)
            End If
        Next
    End Sub

    Private Sub Format_Transfusion_Lines()

        If NursingFlowsheetEnabled Then
            Format_Transfusion_Lines_NursingFlowsheet()
            Exit Sub
        End If

        Format_Transfusion_Lines_Without_NursingFlowsheet()
    End Sub
    ''' <summary>
    ''' Each BloodProducts code from the flowsheet code list is reported separately, in descending
    ''' order of description. The DataView sort is applied before ToTable, so the copied table keeps
    ''' that order.
    ''' </summary>
    Private Sub Format_Transfusion_Lines_NursingFlowsheet()

        Dim Dv As DataView = Garvefen.Flowsheet.NursingFlowsheetCodes.GetFlowsheetCodes("BloodProducts", False, "")
        Dv.Sort = "CodeDescription desc"
        Dim Dt As DataTable = Dv.ToTable

        For Each BP As DataRow In Dt.Rows
            Print_Transfusion_Stats_NursingFlowsheet(DbStr(BP("Code")), DbStr(BP("CodeDescription")))
        Next

    End Sub
    ''' <summary>
    ''' Counts non-revised IV rows for one product whose start falls inside the retrieval window,
    ''' both ends inclusive. The row count is reported as the number of units, and because rows are
    ''' newest first, row 0 gives the last start. Example: three matching rows print the
    ''' description, then " 3 Unit(s), " and " Last Started On: " with row 0's date and time.
    ''' </summary>
    Private Sub Print_Transfusion_Stats_NursingFlowsheet(ByVal BloodProductCode As String, ByVal BloodProductDescription As String)

        Dim strline As String = ""

        Dim sqlstring As String = "Select Startdate, StartTime from NrsIVs where  orgid = " & SQLStr(Infant.OrgID)
        sqlstring += " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstring += " and Revised = 0 "
        sqlstring += " and PatientID = " & SQLInt(Infant.PatientID)
        sqlstring += "  and BloodProduct = " & SQLStr(BloodProductCode)
        sqlstring += " and Startdate + startTime >= " & SQLDateTime(DataRetrievalStartDateTime, True)
        sqlstring += " and Startdate + StartTime  <= " & SQLDateTime(DataRetrievalEndDateTime, True)
        sqlstring += " order by Startdate + StartTime desc "
        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)

        ' A product with no rows in the window prints nothing, so unused products are silent.
        If Dt.Rows.Count > 0 Then
            strline = BloodProductDescription & " " & ToStrISO(Dt.Rows.Count) & " Unit(s), "
            strline += " Last Started On: " & DbDateTimeCombineStr(Dt.Rows(0).Item("StartDate"), Dt.Rows(0).Item("StartTime"))
            If DarFormat Then strline = "D:  " & strline
            Print_Line(strline, 3, LineTypeEnum.DataLine)
        End If

    End Sub

    ''' <summary>
    ''' Uses a fixed list of five products, each passing the same text as both code and description.
    ''' </summary>
    Private Sub Format_Transfusion_Lines_Without_NursingFlowsheet()

        Print_Transfusion_Stats_Without_NursingFlowsheet("Whole blood", "Whole blood")
        Print_Transfusion_Stats_Without_NursingFlowsheet("PRBCs", "PRBCs")
        Print_Transfusion_Stats_Without_NursingFlowsheet("Platelets", "Platelets")
        Print_Transfusion_Stats_Without_NursingFlowsheet("FFP", "FFP")
        Print_Transfusion_Stats_Without_NursingFlowsheet("Cryo", "Cryo")

    End Sub
    ''' <summary>
    ''' Same counting as the flowsheet version but on the Transfusions table keyed by DataDate and
    ''' DataTime, with no Revised filter. Each row counts as one transfusion, and row 0 supplies the
    ''' latest date.
    ''' </summary>
    Private Sub Print_Transfusion_Stats_Without_NursingFlowsheet(ByVal BloodProductCode As String, ByVal BloodProductDescription As String)

        Dim strline As String = ""

        Dim sqlstring As String = "Select DataDate, DataTime from Transfusions where  orgid = " & SQLStr(Infant.OrgID)
        sqlstring += " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        sqlstring += " and PatientID = " & SQLInt(Infant.PatientID)
        sqlstring += "  and BloodProduct = " & SQLStr(BloodProductCode)
        sqlstring += " and DataDate + DataTime >= " & SQLDateTime(DataRetrievalStartDateTime, True)
        sqlstring += " and DataDate + DataTime  <= " & SQLDateTime(DataRetrievalEndDateTime, True)
        sqlstring += " order by DataDate + DataTime  desc "
        Dim Dt As DataTable = Nothing
        CreateAndFillDt(sqlstring, Dt, Nothing)

        If Dt.Rows.Count > 0 Then
            strline = BloodProductDescription & " " & ToStrISO(Dt.Rows.Count) & " Transfusion(s), "
            strline += " Last: " & DbDateTimeCombineStr(Dt.Rows(0).Item("DataDate"), Dt.Rows(0).Item("DataTime"))
            If DarFormat Then strline = "D:  " & strline
            Print_Line(strline, 3, LineTypeEnum.DataLine)
        End If

    End Sub

#End Region

End Class

End Namespace
