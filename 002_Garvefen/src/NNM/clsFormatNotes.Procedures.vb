' Builds the procedure, referral and retinal-exam sections of an infant's notes. It queries tables
' for the infant's org, patient and active admission, and writes each formatted line through
' Print_Line, with a second argument of 3 for main lines and 4 for contact details. Procedure rows
' go through Print_Procedure, which gets its text from ProcedureFullDescription, then through
' their comments and their event flowsheet. Referral details and the plain referral list share
' Print_Referrals. The retinal section reads exams newest first and, in summary mode, also reports
' the worst-scoring exam and the next-exam lines.
Imports System.ComponentModel
Imports System.Math

Namespace NNM
Partial Public Class clsFormatNotes
#Region "General procedures"
    Private Sub Format_ProceduresStarted_Lines()

        ' Only procedures whose combined start date and time fall inside the data-retrieval window
        ' are selected, oldest first; the left join supplies the verify-method text under the
        ' alias VerifyMethod, which Print_Procedure reads.
        Dim iSql As String = "Select " _
        & "ListInfantProcedures.*, CodeDescription as VerifyMethod " _
        & " from ListInfantProcedures " _
        & " left outer join NursingFlowsheetCodes on ListInfantProcedures.InternalProcVerifyMethodID = NursingFlowsheetCodes.NursingFlowsheetCodeID " _
        & " where " _
        & " orgid = " & SQLStr(Infant.OrgID) _
        & " and PatientID = " & SQLInt(Infant.PatientID) _
        & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and (DateStarted + TimeStarted >= " & SQLDateTime(DataRetrievalStartDateTime, True) _
        & " and DateStarted + TimeStarted <= " & SQLDateTime(DataRetrievalEndDateTime, True) & ") " _
        & " order by DateStarted + TimeStarted"
        Dim dtListInfantProcedures As DataTable = Nothing
        CreateAndFillDt(iSql, dtListInfantProcedures, Nothing)

        ' For each procedure the order is fixed: its description lines, then its comments fetched
        ' by a separate query keyed on InfantProcedureID, then its event flowsheet, so comments
        ' stay grouped under the procedure they belong to.
        For Each drListInfantProcedures As DataRow In dtListInfantProcedures.Rows
            Print_Procedure(drListInfantProcedures)

            iSql = "Select ProcedureComments.*, LastName, Middlename, Firstname from ProcedureComments " _
            & " Left join MedicalStaff on MedicalStaff.MedicalStaffID = ProcedureComments.CommentsByStaffID " _
            & " where InfantProcedureID = " & SQLDbl(drListInfantProcedures("InfantProcedureID"))

            Dim dtProcedureComments As DataTable = Nothing
            CreateAndFillDt(iSql, dtProcedureComments, Nothing)

            For Each drProcedureComments As DataRow In dtProcedureComments.Rows
                Print_Procedure_Comments(drProcedureComments)
            Next

            PrintEventFlowsheetForProcedure(drListInfantProcedures)
        Next
    End Sub

    Private Sub Format_ProcedureSummary_Lines()
        ' Summary variant with the same columns and join but no date-window filter, so every
        ' procedure of the active admission is listed; procedure comments are not printed here.
        Dim iSql As String = "Select ListInfantProcedures.*,  CodeDescription as VerifyMethod  from ListInfantProcedures  left outer join NursingFlowsheetCodes on ListInfantProcedures.InternalProcVerifyMethodID = NursingFlowsheetCodes.NursingFlowsheetCodeID " _
        & " where " _
        & " orgid = " & SQLStr(Infant.OrgID) _
        & " and PatientID = " & SQLInt(Infant.PatientID) _
        & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " order by DateStarted + TimeStarted"
        Dim dtListInfantProcedures As DataTable = Nothing
        CreateAndFillDt(iSql, dtListInfantProcedures, Nothing)

        For Each drListInfantProcedures As DataRow In dtListInfantProcedures.Rows
            Print_Procedure(drListInfantProcedures)
            PrintEventFlowsheetForProcedure(drListInfantProcedures)
        Next

    End Sub

    Private Sub Print_Procedure(drListInfantProcedures As DataRow)
        'For Verification status need to print a full description of who performed the procedure and if a procedure was done multiple times
        'Will handle that here.


        Dim iLine As String = " "
        'Start with a blank line
        Print_Line(iLine, 3, LineTypeEnum.DataLine)


        ' The output starts with a blank line, then the composed description on one or two lines,
        ' then an optional verification line.
        Dim iFullDescription = ProcedureFullDescription(drListInfantProcedures)

        'V3.1.4
        Dim foundAt = InStr(LCase(iFullDescription), "completed by")
        ' The description is split at the first case-insensitive "completed by" so that the
        ' completion part starts its own line. For "X started by A on T completed by B on U", Left
        ' takes everything before the "c" and Right takes the remaining iLen - foundAt + 1
        ' characters, which begin with "completed by". A Description text that itself contains the
        ' phrase is split at that point instead.
        Dim iLen = Len(iFullDescription)
        If foundAt > 0 Then
            iLine = Left(iFullDescription, foundAt - 1)
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
            iLine = Right(iFullDescription, iLen - foundAt + 1)
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
        Else
            iLine = iFullDescription
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
        End If

        iLine = ""

        ' Verifier name and verify method share one line, and that line is printed only when at
        ' least one of them is non-empty, e.g. just "Verified By name   " when no method is
        ' recorded.
        Dim aVerifiedBy As String = FormatedName(drListInfantProcedures("VerifiedByFirstname"), drListInfantProcedures("VerifiedByMiddlename"), drListInfantProcedures("VerifiedByLastname"))
        If aVerifiedBy <> "" Then
            iLine = iLine & "Verified By " & aVerifiedBy & "   "
        End If

        If DbStr(drListInfantProcedures("VerifyMethod")) <> "" Then
            iLine = iLine & " Verify Method:  " & DbStr(drListInfantProcedures("VerifyMethod"))
        End If

        If iLine <> "" Then
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
        End If


    End Sub

    ''' <summary>
    ''' Picks one of four wordings. With TimeframeAllow false the text reads "performed by".
    ''' Otherwise a null DateEnded gives "not yet completed", and a null CompletedByStaffID gives a
    ''' bare "completed". When both are set, the completer's name and end date/time are added. Only
    ''' that last wording contains "completed by", which Print_Procedure uses to break the line.
    ''' </summary>
    Private Function ProcedureFullDescription(drListInfantProcedures As DataRow) As String
        Dim fullDescription As String

        If DbBool(drListInfantProcedures("TimeframeAllow")) Then
            'Multiple occurrences are allowed
            If IsDBNull(drListInfantProcedures("DateEnded")) Then
                'Must have performed only once, because the procedure has not been completed
                fullDescription = DbStr(drListInfantProcedures("Description")) & " started by " & _
                FormatedName(drListInfantProcedures("PerformedByFirstname"), drListInfantProcedures("PerformedByMiddlename"), drListInfantProcedures("PerformedByLastname")) & " on " _
                & DbDateTimeCombineStr(drListInfantProcedures("DateStarted"), drListInfantProcedures("TimeStarted")) & " not yet completed "
            Else

                ' DateEnded is set here, so the procedure is finished; whether the completer's ID
                ' is present decides if a name and end time can be shown.
                If IsDBNull(drListInfantProcedures("CompletedByStaffID")) Then
                    'The procedure was completed by an unknown staff member
                    fullDescription = DbStr(drListInfantProcedures("Description")) & " started by " & _
                    FormatedName(drListInfantProcedures("PerformedByFirstname"), drListInfantProcedures("PerformedByMiddlename"), drListInfantProcedures("PerformedByLastname")) & " on " _
                    & DbDateTimeCombineStr(drListInfantProcedures("DateStarted"), drListInfantProcedures("TimeStarted") _
                    ) & " completed "
                Else
                    'The procedure was confirmed as completed by a staff member and time was entered
                    fullDescription = DbStr(drListInfantProcedures("Description")) & " started by " & _
                    FormatedName(drListInfantProcedures("PerformedByFirstname"), drListInfantProcedures("PerformedByMiddlename"), drListInfantProcedures("PerformedByLastname")) & " on " _
                    & DbDateTimeCombineStr(drListInfantProcedures("DateStarted"), drListInfantProcedures("TimeStarted")) & " completed by " & _
                    FormatedName(drListInfantProcedures("CompletedByFirstname"), drListInfantProcedures("CompletedByMiddlename"), drListInfantProcedures("CompletedByLastname")) & " on " _
                    & DbDateTimeCombineStr(drListInfantProcedures("DateEnded"), drListInfantProcedures("TimeEnded"))
                End If

            End If

        Else
            'The procedure can only be entered once for this infant
            fullDescription = DbStr(drListInfantProcedures("Description")) & " performed by " & _
            FormatedName(drListInfantProcedures("PerformedByFirstname"), drListInfantProcedures("PerformedByMiddlename"), drListInfantProcedures("PerformedByLastname")) & " on " _
            & DbDateTimeCombineStr(drListInfantProcedures("DateStarted"), drListInfantProcedures("TimeStarted"))
        End If

        Return fullDescription
    End Function

    ''' <summary>
    ''' One line per comment row, naming the staff member joined from MedicalStaff through
    ''' CommentsByStaffID; DarFormat adds the "D:  " prefix.
    ''' </summary>
    Private Sub Print_Procedure_Comments(drProcedureComments As DataRow)
        Dim iLine As String = ""


        iLine = "Comments by " & FormatedName(drProcedureComments("Firstname"), drProcedureComments("Middlename"), drProcedureComments("Lastname")) & ": " & DbStr(drProcedureComments("GeneralComments"))
        If DarFormat Then
            iLine = "D:  " & iLine
        End If
        Print_Line(iLine, 3, LineTypeEnum.DataLine)
    End Sub
#End Region
#Region "Referrals"
    ''' <summary>
    ''' Detail form: each referral line is followed by the address, phone and directions lines.
    ''' </summary>
    Private Sub Format_Referral_Details_Lines()
        Print_Referrals(True)
    End Sub

    Private Sub Format_Referral_Lines()
        Print_Referrals(False)
    End Sub

    ''' <summary>
    ''' Reads the admission's referrals in ReferralOrder. A non-blank DoctorName starts the main
    ''' line as "Dr. name", but a non-blank LongTermProviderName replaces it. So when both are
    ''' present only the provider appears on the main line. The support service is appended in
    ''' parentheses in either case.
    ''' </summary>
    Private Sub Print_Referrals(ShowContactInfo As Boolean)
        Dim iCity As String = ""
        Dim iLine As String = ""
        Dim iSql As String
        iSql = "Select * from ListInfantReferrals where  " _
        & "orgid = " & SQLStr(Infant.OrgID) _
        & " and PatientID = " & SQLInt(Infant.PatientID) _
        & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " order by ReferralOrder"
        Dim dtListInfantReferrals As DataTable = Nothing
        CreateAndFillDt(iSql, dtListInfantReferrals, Nothing)
        For Each drListInfantReferrals As DataRow In dtListInfantReferrals.Rows
            If Trim(DbStr(drListInfantReferrals("DoctorName"))) <> "" Then
                iLine = "Dr. " & DbStr(drListInfantReferrals("DoctorName"))
                If Trim(DbStr(drListInfantReferrals("SupportServiceName"))) <> "" Then
                    iLine = iLine & " (" & DbStr(drListInfantReferrals("SupportServiceName")) & ") "
                End If
            End If
            If Trim(DbStr(drListInfantReferrals("LongTermProviderName"))) <> "" Then
                iLine = DbStr(drListInfantReferrals("LongTermProviderName"))
                If Trim(DbStr(drListInfantReferrals("SupportServiceName"))) <> "" Then
                    iLine = iLine & " (" & DbStr(drListInfantReferrals("SupportServiceName")) & ") "
                End If
            End If
            ' A nonzero TimeDuration appends a follow-up interval in the form " - <duration>
            ' <TimeUnits> after discharge", with the number formatted through
            ' ToStrISODecimalPlaces.
            If DbDbl(drListInfantReferrals("TimeDuration")) <> 0 Then
                iLine = iLine & " - " & DbDbl(drListInfantReferrals("TimeDuration")).ToStrISODecimalPlaces(-1, "InfantReferrals", "TimeDuration") & " " & DbStr(drListInfantReferrals("TimeUnits")) & " after discharge "
            End If
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
            ' Contact lines appear only in the detail form, and only for a party whose name is
            ' non-blank. They print at level 4 beneath the main line, and both the doctor and the
            ' long-term provider blocks can appear for one referral.
            If ShowContactInfo And Trim(DbStr(drListInfantReferrals("DoctorName"))) <> "" Then
                If DbStr(drListInfantReferrals("DrAddressLine1")) <> "" Then
                    iLine = DbStr(drListInfantReferrals("DrAddressLine1"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                If Trim(DbStr(drListInfantReferrals("DrAddressLine2"))) <> "" Then
                    iLine = DbStr(drListInfantReferrals("DrAddressLine2"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                ' When city, state and zip are all empty the concatenation is ", " followed by two
                ' spaces, which trims to ","; the check below therefore skips a line that would
                ' hold only punctuation.
                iCity = DbStr(drListInfantReferrals("DrCity")) & ", " & _
                DbStr(drListInfantReferrals("DrStateID")) & "  " & _
                DbStr(drListInfantReferrals("DrZip5"))
                If Trim(iCity) <> "," Then
                    iLine = iCity
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                If Trim(DbStr(drListInfantReferrals("DrPhone"))) <> "" Then
                    iLine = DbStr(drListInfantReferrals("DrPhone"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
            End If
            ' Same layout as the doctor block, using the LT-prefixed columns, plus a directions
            ' line that only the long-term provider has.
            If ShowContactInfo And Trim(DbStr(drListInfantReferrals("LongTermProviderName"))) <> "" Then
                If Trim(DbStr(drListInfantReferrals("LTAddressLine1"))) <> "" Then
                    iLine = DbStr(drListInfantReferrals("LTAddressLine1"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                If Trim(DbStr(drListInfantReferrals("LTAddressLine2"))) <> "" Then
                    iLine = DbStr(drListInfantReferrals("LTAddressLine2"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                iCity = DbStr(drListInfantReferrals("LTCity")) & ", " & _
                DbStr(drListInfantReferrals("LTStateID")) & "  " & _
                DbStr(drListInfantReferrals("LTZip5"))
                If Trim(iCity) <> "," Then
                    iLine = iCity
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                If Trim(DbStr(drListInfantReferrals("LTPhone"))) <> "" Then
                    iLine = DbStr(drListInfantReferrals("LTPhone"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
                If Trim(DbStr(drListInfantReferrals("LTDirectionsTo"))) <> "" Then
                    iLine = "Directions: " & DbStr(drListInfantReferrals("LTDirectionsTo"))
                    Print_Line(iLine, 4, LineTypeEnum.DataLine)
                End If
            End If
        Next
    End Sub
#End Region
#Region "Retinal Exam"
    ''' <summary>
    ''' Timeframe True limits exams to the retrieval window, while False is the summary form and
    ''' takes every exam up to the window end. Rows come back newest first, so row 0 is the last
    ''' exam.
    ''' </summary>
    Private Sub Format_ROP_Lines(Timeframe As Boolean)
        Dim iSql As String = ""
        Dim iLine As String = ""

        iSql = "Select * from EyeExam where " _
        & " orgid = " & SQLStr(Infant.OrgID) _
        & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) _
        & " and PatientID = " & SQLInt(Infant.PatientID)
        If Timeframe Then
            iSql = iSql & " and DataDate + DataTime  >= " & SQLDateTime(DataRetrievalStartDateTime, True)
        End If
        'Get the most recent ROP data first
        iSql = iSql & " and DataDate + DataTime  <= " & SQLDateTime(DataRetrievalEndDateTime, True) _
        & " order by datadate desc, datatime desc "
        Dim dtEyeExam As DataTable = Nothing
        CreateAndFillDt(iSql, dtEyeExam, Nothing)
        ' With no exams, only the summary form prints anything: an estimated first-exam date 42
        ' days (six weeks) after the birth date, and only when the birth date is known. The
        ' timeframe form prints nothing.
        If dtEyeExam.Rows.Count = 0 Then
            If Not Timeframe AndAlso Infant.BirthDateTime IsNot Nothing Then
                iLine = "First exam due at approximately 6 weeks of life, around: " & (Infant.BirthDateTime.Value.Date.AddDays(42)).ToStrISODateFmt
                If DarFormat Then
                    iLine = "D:  " & iLine
                End If
                Print_Line(iLine, 3, LineTypeEnum.DataLine)
                Exit Sub
            End If
        Else
            ' The newest exam is always printed first, labelled according to the form, followed by
            ' its details from Print_Eye_Exam.
            Dim drEyeExam As DataRow = dtEyeExam.Rows(0)
            If Timeframe Then
                iLine = "Last exam in timeframe: " & DbDateTimeCombineStr(drEyeExam("DataDate"), drEyeExam("DataTime"))
            Else
                iLine = "Last exam: " & DbDateTimeCombineStr(drEyeExam("DataDate"), drEyeExam("DataTime"))
            End If
            If DarFormat Then
                iLine = "D:  " & iLine
            End If
            Print_Line(iLine, 3, LineTypeEnum.DataLine)
            Print_Eye_Exam(drEyeExam)

            'Not Timeframe is the summary version of the report
            If Not Timeframe Then
                'If more than one exam then look for the "worst" exam
                If dtEyeExam.Rows.Count > 1 Then
                    ' Worst-exam search: each eye is scored by EyeExam_Value from its stage and
                    ' plus fields, and the newest exam's higher eye score is the starting value.
                    ' Older rows replace it only when strictly greater, so on a tie the newer exam
                    ' wins. Example: if the newest scores 2 and 3 and an older row scores 3 and 4,
                    ' iHighVal ends at 4 and iHighRow points to that older row.
                    Dim iHighVal As Double = EyeExam_Value(DbStr(drEyeExam("LeftStage")), DbStr(drEyeExam("LeftPlus")))
                    If EyeExam_Value(DbStr(drEyeExam("RightStage")), DbStr(drEyeExam("RightPlus"))) > iHighVal Then
                        iHighVal = EyeExam_Value(DbStr(drEyeExam("RightStage")), DbStr(drEyeExam("RightPlus")))
                    End If
                    Dim iHighRow As Integer = 0
                    For i = 1 To dtEyeExam.Rows.Count - 1 Step 1
                        If EyeExam_Value(DbStr(dtEyeExam(i)("LeftStage")), DbStr(dtEyeExam(i)("LeftPlus"))) > iHighVal Then
                            iHighVal = EyeExam_Value(DbStr(dtEyeExam(i)("LeftStage")), DbStr(dtEyeExam(i)("LeftPlus")))
                            iHighRow = i
                        End If
                        If EyeExam_Value(DbStr(dtEyeExam(i)("RightStage")), DbStr(dtEyeExam(i)("RightPlus"))) > iHighVal Then
                            iHighVal = EyeExam_Value(DbStr(dtEyeExam(i)("RightStage")), DbStr(dtEyeExam(i)("RightPlus")))
                            iHighRow = i
                        End If
                    Next
                    ' If iHighRow is still 0, the newest exam is already the worst, so it is not
                    ' printed a second time.
                    If iHighRow <> 0 Then
                        Dim drEyeExamHigh As DataRow = dtEyeExam.Rows(iHighRow)
                        iLine = "Worst exam: " & DbDateTimeCombineStr(drEyeExamHigh("DataDate"), drEyeExamHigh("DataTime"))
                        If DarFormat Then
                            iLine = "D:  " & iLine
                        End If
                        Print_Line(iLine, 3, LineTypeEnum.DataLine)
                        Print_Eye_Exam(drEyeExamHigh)
                    End If
                End If
                ' The next-exam lines are based on the newest exam, not on the worst one, and
                ' appear only in the summary form.
                Print_Next_Exam_Lines(drEyeExam, 3)
            End If
        End If


    End Sub

#End Region

End Class


End Namespace
