' Builds clinical note lines from flowsheet calculations and database records: feeding residuals,
' emesis, abdomen observations, hearing tests, and head ultrasound and CT scans. Each routine
' filters rows by the infant's OrgID and PatientID, and the exam routines also filter by the
' active admission. Rows are limited either by the shared ClinicalDataTimeFrame clause or by a
' cutoff at DataRetrievalEndDateTime. Results go out through Print_Line at indent level 3 or 4,
' with "D:  " added in front when DarFormat is set. The residual and emesis routines expect
' myFNCalcs to be filled before they are called.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Garvefen.Flowsheet
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices

Namespace NNM
Partial Public Class clsFormatNotes

#Region " Variable Declarations "

#End Region

#Region " Partial Note Sections "
    ''' <summary>
    ''' Prints at most one "Residuals:" line. It joins the calculated residual volume with the
    ''' readable text for any coded residual entries. If both are empty, nothing is printed.
    ''' </summary>
    Private Sub Format_Residuals_Lines_NursingFlowsheet()

        Dim strResiduals As String = ""
        Dim dt As DataTable = Nothing

        ' Get residuals from NRS Assesssment
        If myFNCalcs Is Nothing Then
            ' A missing myFNCalcs is reported as a missing working weight. The message is printed
            ' and the routine exits before any query, so no residual line appears.
            strResiduals = "A working weight was not found within 48 hours prior to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt &
                ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
            Print_Line(strResiduals, 3, LineTypeEnum.DataLine)
            Exit Sub
        End If

        ' Volumes of zero or less are left out. With ResidualMl at 0 and coded entries present,
        ' the line holds only the code descriptions.
        If myFNCalcs.ResidualMl > 0 Then
            strResiduals = myFNCalcs.ResidualMl.ToStrISODecimalPlaces(5, Nothing, Nothing) & " ml"
        End If

        ' Only unrevised rows with non-empty code text are read. ClinicalDataTimeFrame is
        ' concatenated straight onto the WHERE clause, so it has to supply its own leading
        ' connector.
        CreateAndFillDt("Select InternalResidualsText " &
        "from nrsintakes" &
        "  where orgid = " & SQLStr(Infant.OrgID) &
        " and PatientID = " & SQLInt(Infant.PatientID) &
        " and Revised = 0 " &
        " and InternalResidualsText is not null and InternalResidualsText <> '' " &
        ClinicalDataTimeFrame, dt, Nothing)
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow
            Dim Residuals As String = ""
            ' The codes from every row are gathered into one comma-separated list. A single lookup
            ' then turns the whole list into text, which is appended after any volume.
            For Each dr In dt.Rows
                Residuals = Residuals.CCM(DbStr(dr("InternalResidualsText")), ", ")
            Next
            strResiduals = strResiduals.CCM(NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(Residuals), ", ")
        End If

        If strResiduals <> "" Then
            strResiduals = "Residuals: " & strResiduals
            If DarFormat Then strResiduals = "D:  " & strResiduals
            Print_Line(strResiduals, 3, LineTypeEnum.DataLine)
        End If

    End Sub

    ''' <summary>
    ''' Same flow as the residuals routine, but uses EmesisOutputCC and the InternalEmesisType codes
    ''' from nrsOutputs.
    ''' </summary>
    Private Sub Format_Emesis_Lines_NursingFlowsheet()

        Dim strEmesis As String = ""
        Dim dt As DataTable = Nothing

        ' Get emesis from NRS outputs
        If myFNCalcs Is Nothing Then
            strEmesis = "A working weight was not found within 48 hours prior to " & DataRetrievalEndDateTime.ToStrISODateTimeFmt &
                ", which is the end of the retrieval timeframe for your note.  Cannot proceed without working weight. "
            Print_Line(strEmesis, 3, LineTypeEnum.DataLine)
            Exit Sub
        End If

        If myFNCalcs.EmesisOutputCC > 0 Then
            strEmesis = myFNCalcs.EmesisOutputCC.ToStrISODecimalPlaces(5, Nothing, Nothing) & " ml"
        End If
        ' orgid is qualified with the table name here. The rest of the filter matches the residual
        ' query.
        CreateAndFillDt("Select InternalEmesisType " &
        "from nrsOutputs " &
        " where nrsOutputs.orgid = " & SQLStr(Infant.OrgID) &
        " and PatientID = " & SQLInt(Infant.PatientID) &
        " and Revised = 0 " &
        " and InternalEmesisType is not null and InternalEmesisType <> '' " &
        ClinicalDataTimeFrame, dt, Nothing)
        If dt.Rows.Count > 0 Then
            Dim dr As DataRow
            Dim strEmesisCodes As String = ""
            For Each dr In dt.Rows
                strEmesisCodes = strEmesisCodes.CCM(DbStr(dr("InternalEmesisType")), ", ")
            Next
            strEmesis = strEmesis.CCM(NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(strEmesisCodes), ", ")
        End If

        If strEmesis <> "" Then
            strEmesis = "Emesis: " & strEmesis
            If DarFormat Then strEmesis = "D:  " & strEmesis
            Print_Line(strEmesis, 3, LineTypeEnum.DataLine)
        End If

    End Sub

    ''' <summary>
    ''' Prints only the newest abdomen assessment in the timeframe. Rows are sorted by date and time
    ''' descending and row 0 is used. This routine does not need myFNCalcs.
    ''' </summary>
    Private Sub Format_AbdomenObs_Lines_NursingFlowsheet()
        Dim strAbdomenObs As String = ""
        Dim dt As DataTable = Nothing

        ' Get abdomen observation from NRS Assesssment
        CreateAndFillDt("Select InternalGIAbdomen, DataDate, DataTime " &
                        "from NrsAssessments where  " &
                        " orgid = " & SQLStr(Infant.OrgID) &
                        " and PatientID = " & SQLInt(Infant.PatientID) &
                        " and Revised = 0 " &
                        " and InternalGIAbdomen is not null and InternalGIAbdomen <> '' " &
                        ClinicalDataTimeFrame &
                        "order by datadate desc, datatime desc", dt, Nothing)
        If dt.Rows.Count > 0 Then
            strAbdomenObs = "Abdomen Obs: "
            ' The stored value is a list of flowsheet code IDs, which is converted to descriptions
            ' before the timestamp is added.
            strAbdomenObs &= NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(dt(0)("InternalGIAbdomen")))

            strAbdomenObs &= "  taken on: " & DbDateTimeCombineStr(dt.Rows(0)("DataDate"), dt.Rows(0)("DataTime"))
            If DarFormat Then strAbdomenObs = "D:  " & strAbdomenObs
            Print_Line(strAbdomenObs, 3, LineTypeEnum.DataLine)

        End If
    End Sub

    ''' <summary>
    ''' When Timeframe is True, every hearing test in the clinical timeframe is printed, newest
    ''' first. When it is False, only the latest test at or before DataRetrievalEndDateTime is
    ''' printed. Only the False mode reports when no test exists.
    ''' </summary>
    Private Sub Format_HearingTest_Lines(ByVal Timeframe As Boolean)
        Dim strSQL As String
        If Timeframe Then
            strSQL = "Select * from HearingTest where  " &
            "orgid = " & SQLStr(Infant.OrgID) &
            " and admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
            " and patientid = " & SQLInt(Infant.PatientID) &
            ClinicalDataTimeFrame &
             " order by datadate desc, datatime desc"
        Else
            strSQL = "Select top 1 * from HearingTest where  " &
            "orgid = " & SQLStr(Infant.OrgID) &
            " and admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
            " and patientid = " & SQLInt(Infant.PatientID) &
            " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
            " order by datadate desc, datatime desc"
        End If

        Dim strPrint As String
        Dim dt As DataTable = Nothing
        CreateAndFillDt(strSQL, dt, Nothing)
        ' Each test prints a dated header at level 3, then ear results and next-exam details
        ' indented at level 4.
        For Each dr As DataRow In dt.Rows
            strPrint = ""
            strPrint = "Hearing Test: " & DbDateTimeCombineStr(dr("DataDate"), dr("DataTime"))
            If DarFormat Then strPrint = "D:  " & strPrint
            Print_Line(strPrint, 3, LineTypeEnum.DataLine)

            'Left Ear
            strPrint = ""
            ' A null ear result skips the whole ear line, including any other findings. A true
            ' value prints as Abnormal and false prints as Normal.
            If Not IsDBNull(dr("LeftEar")) Then
                If DbBool(dr("LeftEar")) Then
                    strPrint = "Left Ear: Abnormal"
                Else
                    strPrint = "Left Ear: Normal"
                End If
                If Not IsDBNull(dr("LeftEarOtherFindings")) Then
                    strPrint = strPrint & "  Other Findings: " & DbStr(dr("LeftEarOtherFindings"))
                End If
                If DarFormat Then strPrint = "D:  " & strPrint
                Print_Line(strPrint, 4, LineTypeEnum.DataLine)
            End If

            ' strPrint is reset so that a skipped right-ear block cannot reuse the left-ear text.
            strPrint = ""
            'Right Ear
            If Not IsDBNull(dr("RightEar")) Then
                If DbBool(dr("RightEar")) Then
                    strPrint = "Right Ear: Abnormal"
                Else
                    strPrint = "Right Ear: Normal"
                End If
                If Not IsDBNull(dr("RightEarOtherFindings")) Then
                    strPrint = strPrint & "  Other Findings: " & DbStr(dr("RightEarOtherFindings"))
                End If
                If DarFormat Then strPrint = "D:  " & strPrint
                Print_Line(strPrint, 4, LineTypeEnum.DataLine)
            End If

            Print_Next_Exam_Lines(dr, 4)

        Next

        ' In Timeframe mode an empty result prints nothing at all. The "No tests" message appears
        ' only for the latest-test lookup.
        If dt.Rows.Count = 0 And Not Timeframe Then
            strPrint = "No tests have been done."
            If DarFormat Then strPrint = "D:  " & strPrint
            Print_Line(strPrint, 3, LineTypeEnum.DataLine)

        End If

    End Sub

    ''' <summary>
    ''' Prints the follow-up interval and an approximate target date when NextExamIn is present.
    ''' NextExamUOM is converted to days: "Days" counts as 1, "Weeks" as 7, and any other value,
    ''' including blank, as 30.
    ''' </summary>
    Private Sub Print_Next_Exam_Lines(ByVal drExam As DataRow, ByVal PrintLevel As Integer)
        If IsDBNull(drExam("NextExamIn")) Then
            Exit Sub
        End If

        Dim strPrint As String
        Dim intValue As Integer

        If DbStr(drExam("NextExamUOM")) = "Days" Then
            intValue = 1
        ElseIf DbStr(drExam("NextExamUOM")) = "Weeks" Then
            intValue = 7
        Else
            intValue = 30
        End If
        ' The unit text is printed as stored, even when it fell into the 30-day default.
        strPrint = "Next exam in " & DbDbl(drExam("NextExamIn")).ToStrISODecimalPlaces(5, Nothing, Nothing) & " " & DbStr(drExam("NextExamUOM")) & "      "
        ' The target date counts from DataDate only and ignores DataTime. For example, NextExamIn
        ' 2 with "Weeks" adds 14 days, and 1.5 weeks adds 10.5 days because AddDays accepts
        ' fractions.
        strPrint = strPrint & "Approximate target date: " & (DbDate(drExam("DataDate")).AddDays(intValue * DbDbl(drExam("NextExamIn")))).ToStrISODateFmt

        If DarFormat Then strPrint = "D:  " & strPrint
        Print_Line(strPrint, PrintLevel, LineTypeEnum.DataLine)
    End Sub

    ''' <summary>
    ''' Prints head imaging. Only the first ultrasound row is printed, which is the newest, even
    ''' when Timeframe returns many rows.
    ''' </summary>
    Private Sub Format_Ultrasound_Lines(ByVal Timeframe As Boolean)
        Dim SqlString As String = Nothing
        If Timeframe Then
            SqlString = "Select * from HeadUltrasound where  " &
            "orgid = " & SQLStr(Infant.OrgID) &
             " and PatientID = " & SQLInt(Infant.PatientID) &
             " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
             ClinicalDataTimeFrame &
             " order by datadate desc, datatime desc"
        Else
            SqlString = "Select top 1 * from HeadUltrasound where  " &
                "orgid = " & SQLStr(Infant.OrgID) &
                 " and PatientID = " & SQLInt(Infant.PatientID) &
                 " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                 " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
                 " order by datadate desc, datatime desc"
        End If


        Dim dtHUS As DataTable = Nothing
        CreateAndFillDt(SqlString, dtHUS, Nothing)
        ' If no ultrasound is found, nothing is printed for it, and the routine continues on to
        ' the CT scans.
        If dtHUS.Rows.Count > 0 Then
            Gen_Ultrasound_Detail(dtHUS.Rows(0), True)
        End If


        ' Head CT Scan
        '====================================================================================================================
        If Timeframe Then
            SqlString = "Select * from CTScans where  " &
                "orgid = " & SQLStr(Infant.OrgID) &
                " and PatientID = " & SQLInt(Infant.PatientID) &
                " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                ClinicalDataTimeFrame &
                " order by datadate desc, datatime desc"

        Else
            ' This query has no top 1, so all earlier scans are fetched. The loop below needs
            ' those older rows to find a second exam type.
            SqlString = "Select * from CTScans where  " &
                "orgid = " & SQLStr(Infant.OrgID) &
                " and PatientID = " & SQLInt(Infant.PatientID) &
                " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) &
                " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) &
                " order by datadate desc, datatime desc"
        End If


        Dim dtCT As DataTable = Nothing
        CreateAndFillDt(SqlString, dtCT, Nothing)
        ' Row 0 is the newest scan.
        If dtCT.Rows.Count > 0 Then
            Gen_CTScan_Detail(dtCT.Rows(0), True)

            ' Provide most recent Head CT and most current MRI regardless of date.
            If dtCT.Rows.Count > 1 Then
                ' Scans back from the newest and prints the first older row whose ExamType differs
                ' from row 0, then stops. For example, with rows ordered CT, CT, MRI, rows 0 and 2
                ' are printed. When every row has the same type, only one scan is printed.
                For i = 1 To dtCT.Rows.Count - 1
                    If DbStr(dtCT.Rows(i)("ExamType")) <> DbStr(dtCT.Rows(0)("ExamType")) Then
                        Gen_CTScan_Detail(dtCT.Rows(i), True)
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
