' Builds the pain/sedation, physical exam and procedure sections of a patient note. It queries the
' database for the current infant's active admission and writes formatted lines through
' Print_Line. Format_PHYSEXAM_Lines picks the nursing-flowsheet path or the plain path from
' NursingFlowsheetEnabled, and both paths end in Print_PhysicalExam, which walks the columns of
' one exam row. Each of the three procedure formatters prints a procedure, then its comments, then
' its event flowsheet, in that order. All of them read shared class state (Infant, drPatientNotes,
' NoteDateTime, the data retrieval window, ClinicalDataTimeFrame, DarFormat), which must be set
' before any of them is called.
#Region "Imports"
Imports C1.Win.C1Ribbon
Imports System.Net.Mail
Imports System.Web.HttpUtility
#End Region

Namespace NNM
Partial Public Class clsFormatNotes

#Region "Variable declarations"
#End Region

#Region " Format Lines: Nursing Flowsheet"

    ''' <summary>
    ''' Prints the latest unrevised pain and/or sedation score for the active admission, then
    ''' appends the ordered pain/sedation medications.
    ''' </summary>
    Private Sub Format_Pain_Lines_NursingFlowsheet()

        Dim strLine As String = ""
        ' The filter keeps rows where at least one score is present, so the chosen row may still
        ' have one of the two null. The date-then-time ordering makes top 1 the newest reading.
        ' ClinicalDataTimeFrame is spliced in as raw SQL text, so it must be empty or a complete
        ' extra condition that starts with its own connector.
        Dim strSQL As String = "Select top 1 PainScore, SedationScore, DataDate, DataTime from nrsVitals1 where  orgid = " & _
            SQLStr(Infant.OrgID) & " and PatientID = " & _
            SQLInt(Infant.PatientID) & ClinicalDataTimeFrame & _
            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and Revised = 0 " & _
            " and (PainScore is not null or SedationScore is not null) " & _
            " order by datadate desc, datatime desc"

        Dim dtPainSedationValue As DataTable = Nothing

        ICLADO.CreateAndFillDt(strSQL, dtPainSedationValue)

        ' Only the first row is read. When no row matches, no score line is printed, but the
        ' medication lines below are still added.
        If dtPainSedationValue.Rows.Count > 0 Then
            With dtPainSedationValue.Rows(0)
                If Not IsDBNull(.Item("PainScore")) Then
                    ' Each score that is present adds its label, its value and three spaces. With
                    ' both present, the line reads "Pain Score: a   Sedation Score: b     taken
                    ' on: ...", where the trailing three spaces and the two leading spaces of
                    ' "taken on" run together.
                    strLine = strLine & "Pain Score: " & GenericADO.DbDbl(.Item("PainScore")).ToStrISODecimalPlaces(5) & "   "
                End If
                If Not IsDBNull(.Item("SedationScore")) Then
                    strLine = strLine & "Sedation Score: " & GenericADO.DbDbl(.Item("SedationScore")).ToStrISODecimalPlaces(5) & "   "
                End If
                strLine = strLine & "  taken on: " & GenericADO.DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime"))
                ' The "D:  " prefix is added after the whole line is built, so it leads the line
                ' rather than the first score.
                If DarFormat Then
                    strLine = "D:  " & strLine
                End If
                ' Header-style rows in this file use level 3, and exam detail rows use level 4.
                Print_Line(strLine, 3)
            End With
        End If

        ' Runs whether or not a score row was found.
        Ordered_Meds_For("PainSedation")

    End Sub

#End Region

#Region " Format Lines: No Nursing Flowsheet"

    ''' <summary>
    ''' Without the flowsheet, no score is queried, and only the ordered pain/sedation medications
    ''' are printed.
    ''' </summary>
    Private Sub Format_Pain_Lines_Without_NursingFlowsheet()

        Ordered_Meds_For("PainSedation")

    End Sub

#End Region

#Region " Format Lines: NursingFlowsheet"

    ''' <summary>
    ''' NursingFlowsheetEnabled selects which of the two physical exam layouts is used for the whole
    ''' section.
    ''' </summary>
    Private Sub Format_PHYSEXAM_Lines()

        If NursingFlowsheetEnabled Then
            Format_PHYSEXAM_Lines_NursingFlowsheet()
        Else
            Format_PHYSEXAM_Lines_Without_NursingFlowsheet()
        End If

    End Sub

#End Region

#Region " Format Lines: No NursingFlowsheet"

    ''' <summary>
    ''' Prints the vitals recorded on the calendar day of DataRetrievalEndDateTime, then the note
    ''' owner's most recent exam within the 24 hours ending at NoteDateTime.
    ''' </summary>
    Private Sub Format_PHYSEXAM_Lines_Without_NursingFlowsheet()

        Dim strLine As String = ""
        ' The DataDate equality against the date part of the end time only matches vitals from
        ' that one day. Earlier days are never used, even when that day has no row.
        Dim strSQL As String = "Select top 1 * from Vitals where  orgid = " & _
             SQLStr(Infant.OrgID) & _
             " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
             " and PatientID = " & SQLInt(Infant.PatientID) & _
             "  and DataDate = " & SQLDateTime(DataRetrievalEndDateTime.Date, True) & _
             " order by datadate desc, datatime desc"

        Dim dtVitals As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtVitals)

        If dtVitals.Rows.Count > 0 Then
            With dtVitals.Rows(0)
                If Not IsDBNull(.Item("Tempr")) Then
                    ' Each vital except diastolic omits the decimal-places argument and passes the
                    ' table and column names instead. Diastolic is always formatted with 0 places.
                    strLine = strLine & "T: " & GenericADO.DbDbl(.Item("Tempr")).ToStrISODecimalPlaces(, "Vitals", "Tempr") & "    "
                End If
                If Not IsDBNull(.Item("HeartRate")) Then
                    strLine = strLine & "P: " & GenericADO.DbDbl(.Item("HeartRate")).ToStrISODecimalPlaces(, "Vitals", "HeartRate") & "    "
                End If
                If Not IsDBNull(.Item("Respirations")) Then
                    strLine = strLine & "R: " & GenericADO.DbDbl(.Item("Respirations")).ToStrISODecimalPlaces(, "Vitals", "Respirations") & "    "
                End If
                If Not IsDBNull(.Item("BPsyst")) Then
                    ' Diastolic is only appended after a systolic value, and the mean is only
                    ' checked inside this branch. A row with a mean but a null systolic therefore
                    ' prints no BP and no M. Example: systolic 60, diastolic 35, mean 45 gives
                    ' "BP: 60/35    M: 45    ", assuming those values format without decimals.
                    strLine = strLine & "BP: " & GenericADO.DbDbl(.Item("BPsyst")).ToStrISODecimalPlaces(, "Vitals", "BPsyst") & _
                        If(IsDBNull(.Item("BPdiast")), "", "/" & GenericADO.DbDbl(.Item("BPdiast")).ToStrISODecimalPlaces(0)) & "    "
                    If Not IsDBNull(.Item("bpmean")) Then
                        strLine = strLine & "M: " & GenericADO.DbDbl(.Item("bpmean")).ToStrISODecimalPlaces(, "Vitals", "bpmean") & "    "
                    End If
                End If
                If Not IsDBNull(.Item("headcirc")) Then
                    strLine = strLine & "H.C.: " & GenericADO.DbDbl(.Item("headcirc")).ToStrISODecimalPlaces(, "Vitals", "headcirc") & "cm     "
                End If
                If Not IsDBNull(.Item("Length")) Then
                    strLine = strLine & "Lgth: " & GenericADO.DbDbl(.Item("Length")).ToStrISODecimalPlaces(, "Vitals", "Length") & "cm     "
                End If
                ' A row whose listed vitals are all null leaves the line empty, and then nothing
                ' is printed.
                If Trim(strLine) <> "" Then
                    Print_Line(strLine, 3)
                End If
            End With
        End If

        ' The window runs from NoteDateTime minus one day to NoteDateTime, inclusive at both ends.
        ' For a note at 08:00, exams from 08:00 on the previous day onward qualify. Only exams
        ' performed by the note's CreatedForUserID are considered.
        strSQL = "Select top 1* from PhysicalExam  where orgid = " & _
            SQLStr(Infant.OrgID) & _
            " and PatientID = " & SQLInt(Infant.PatientID) & _
            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and PerformedByStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID")) & _
            " and DataDate + DataTime > = " & SQLDateTime(NoteDateTime.AddDays(-1), True) & _
            " and DataDate + DataTime <= " & SQLDateTime(NoteDateTime, True) & _
            " order by datadate desc, datatime desc"

        Dim dtPhysicalExam As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtPhysicalExam)


        ' Only the newest qualifying exam is printed. No exam within the window means no exam
        ' lines at all.
        If dtPhysicalExam.Rows.Count > 0 Then
            With dtPhysicalExam.Rows(0)
                Print_PhysicalExam(dtPhysicalExam.Rows(0))
            End With
        End If

    End Sub

    ''' <summary>
    ''' Prints one level-4 line per column that has a non-blank value. The columns are visited in
    ''' the order of the row's table, which is the order the query returned them. The method ends
    ''' with a single-space line, which separates consecutive exams.
    ''' </summary>
    Private Sub Print_PhysicalExam(ByVal drPhysicalExam As DataRow)

        Dim strNewColName As String = ""
        Dim strLine As String = ""

        For Each dcSymptons As DataColumn In drPhysicalExam.Table.Columns
            Select Case dcSymptons.ColumnName
                ' Key, audit and staff-name columns are suppressed. The name columns come from the
                ' MedicalStaff join in the flowsheet path, where the performer's name is already
                ' printed in the header line.
                Case "OrgID", "PatientID", "AdmitID", "DataDate", "DataTime", "UpdatedBy", "UpdatedOn", "PerformedByStaffID", "VerifiedBy", "VerifiedOn", "PerformedBy", "LastName", "Firstname", "Middlename"
                    strNewColName = ""
                ' These stored columns print under different labels. For example, a value in the
                ' Moro column appears as "Reflexes:  value". Any other column prints under its own
                ' column name.
                Case "Throat" : strNewColName = "Oropharanx"
                Case "Tone" : strNewColName = "Back/spine"
                Case "Cry" : strNewColName = "Tone/activity"
                Case "Suck" : strNewColName = "Suck/swallow"
                Case "Moro" : strNewColName = "Reflexes"
                Case "Grasp" : strNewColName = "General neuro"
                Case Else : strNewColName = dcSymptons.ColumnName
            End Select
            If strNewColName <> "" Then
                ' Values that are empty or only whitespace after trimming are skipped, so unfilled
                ' findings add no lines.
                If Trim(DbStr(drPhysicalExam.Item(dcSymptons.ColumnName))) <> "" Then
                    strLine = strNewColName & ":  " & DbStr(drPhysicalExam.Item(dcSymptons.ColumnName))
                    Print_Line(strLine, 4)
                End If
            End If
        Next
        ' Written even when no finding was printed, so each exam block always ends with this
        ' spacer line.
        strLine = " "
        Print_Line(strLine, 4)

    End Sub

#End Region

#Region " Format Lines: NursingFlowsheet"

    ''' <summary>
    ''' Checks the note owner's staff record, chooses the exam query from the staff category and
    ''' configuration, then prints a performer header and the findings for each exam row returned.
    ''' </summary>
    Private Sub Format_PHYSEXAM_Lines_NursingFlowsheet()

        Dim strLine As String = ""
        Dim FormattedName As String = ""
        Dim strSQL As String = ""
        Dim OrderedByInfo As String = ""

        'Get info on staff record
        strSQL = "Select * from MedicalStaff where  MedicalStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID"))
        FormattedName = ""
        Dim dtStaffInfo As DataTable = Nothing
        Dim drStaffInfo As DataRow = Nothing

        ' If no staff record exists, or StaffCategory is blank, a message box is shown and the
        ' method returns without printing any exam lines.
        ICLADO.CreateAndFillDt(strSQL, dtStaffInfo)
        If dtStaffInfo.Rows.Count > 0 Then
            drStaffInfo = dtStaffInfo.Rows(0)
            If Trim(DbStr(drStaffInfo.Item("StaffCategory"))) = "" Then
                MsgBox("Could not retrieve staff type for Staff ID: " & DbStr(drPatientNotes.Item("CreatedForUserID")) & ".   Cannot build physical exam portion of note.", MsgBoxStyle.OkOnly, "Error Message")
                Exit Sub
            End If
        Else
            MsgBox("Could not retrieve staff type for Staff ID: " & DbStr(drPatientNotes.Item("CreatedForUserID")) & ".   Cannot build physical exam portion of note.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If


        'Get physicalexam record(s)
        If DbStr(drStaffInfo.Item("StaffCategory")) = "D" Then
            'Same as Print Most Recent Physical exam for User
            strSQL = "Select top 1 PhysicalExam.*, LastName, Firstname, Middlename " & _
                        "from PhysicalExam  " & _
                        "left join MedicalStaff on MedicalStaff.MedicalStaffID = PhysicalExam.PerformedByStaffID " & _
                        "where orgid = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                        " and PerformedByStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID")) & _
                        " and DataDate + DataTime > = " & SQLDateTime(NoteDateTime.AddDays(-1), True) & _
                        " and DataDate + DataTime <= " & SQLDateTime(NoteDateTime, True) & _
                        " order by datadate desc, datatime desc"
        Else
            ' Category "D" uses the same 24-hour window and the same single-exam rule as the plain
            ' path. Every other category follows the PhysicalExamsPrint configuration value, which
            ' is compared in lower case.
            Select Case LCase(NNM.NNMConfig.NNMConfigItem("PhysicalExamsPrint"))
                ' Takes only the newest exam by the note owner within ClinicalDataTimeFrame.
                Case "most recent for user"
                    strSQL = "Select top 1 PhysicalExam.*, LastName, Firstname, Middlename " & _
                        "from PhysicalExam  " & _
                        "left join MedicalStaff on MedicalStaff.MedicalStaffID = PhysicalExam.PerformedByStaffID " & _
                        "where orgid = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                        " and PerformedByStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID")) & ClinicalDataTimeFrame & " order by datadate desc, datatime desc"
                ' Takes every exam by the note owner within the time frame, oldest first, so the
                ' exams print in chronological order.
                Case "all for user"
                    strSQL = "Select PhysicalExam.*, LastName, Firstname, Middlename " & _
                        "from PhysicalExam  " & _
                        "left join MedicalStaff on MedicalStaff.MedicalStaffID = PhysicalExam.PerformedByStaffID " & _
                        "where orgid = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                        " and PerformedByStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID")) & ClinicalDataTimeFrame & " order by datadate + datatime"
                ' Takes every staff member's exams within the time frame, oldest first, without
                ' the PerformedByStaffID filter.
                Case "all for all users"
                    strSQL = "Select PhysicalExam.*, LastName, Firstname, Middlename " & _
                        "from PhysicalExam  " & _
                        "left join MedicalStaff on MedicalStaff.MedicalStaffID = PhysicalExam.PerformedByStaffID " & _
                        "where orgid = " & SQLStr(Infant.OrgID) & _
                        " and PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                        ClinicalDataTimeFrame & " order by datadate + datatime"
            End Select
        End If


        Dim dtPhysicalExam As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtPhysicalExam)

        ' Each exam gets a level-3 "Exam performed by" header, and its findings then follow at
        ' level 4 from Print_PhysicalExam.
        For Each drPhysicalExams As DataRow In dtPhysicalExam.Rows
            With drPhysicalExams
                ' The names come from the left join, so an exam whose performer has no
                ' MedicalStaff row passes null name values to FormatedName.
                FormattedName = FormatedName(.Item("Firstname"), .Item("Middlename"), .Item("Lastname"))
                OrderedByInfo = "Exam performed by: " & FormattedName & " on " & _
                    GenericADO.DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime"))
                If DarFormat Then
                    OrderedByInfo = "D:  " & OrderedByInfo
                End If
                Print_Line(OrderedByInfo, 3)
            End With
            Print_PhysicalExam(drPhysicalExams)
        Next

    End Sub

#End Region

#Region " Format Lines"
    ''' <summary>
    ''' Acts only on notes whose NoteTypeID is "C". It loads the single procedure named by the
    ''' note's InfantProcedureID, with the verifier's name and the verify-method description joined
    ''' in.
    ''' </summary>
    Private Sub Format_ProcedureComments_Lines()

        If DbStr(drPatientNotes.Item("NoteTypeID")) = "C" Then
            'Just cosigning the procedure, so print most recent information.
            Dim strSQL As String = "Select ListInfantProcedures.*, MedicalStaff.LastName, " & _
                "MedicalStaff.Firstname, MedicalStaff.Middlename, CodeDescription as VerifyMethod " & _
                " from ListInfantProcedures  " & _
                "left outer join MedicalStaff on MedicalStaff.MedicalStaffID = ListInfantProcedures.ProcVerifiedByStaffID " & _
                " left outer join NursingFlowsheetCodes on ListInfantProcedures.InternalProcVerifyMethodID = NursingFlowsheetCodes.NursingFlowsheetCodeID " & _
                " where  orgid = " & SQLStr(Infant.OrgID) & _
                " and  PatientID = " & SQLInt(Infant.PatientID) & _
                " and InfantProcedureID = " & SQLDbl(drPatientNotes.Item("InfantProcedureID"))

            Dim dtListInfantProcedures As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL, dtListInfantProcedures)

            For Each drListProcedure As DataRow In dtListInfantProcedures.Rows
                Print_Procedure(drListProcedure)

                ' Unlike the two formatters below, this one only prints comments written by the
                ' note's CreatedForUserID.
                strSQL = "Select ProcedureComments.*, LastName, Firstname, Middlename " & _
                    "from ProcedureComments  " & _
                    "Left join MedicalStaff on MedicalStaff.MedicalStaffID = ProcedureComments.CommentsByStaffID " & _
                    " where InfantProcedureID = " & _
                    SQLDbl(drListProcedure.Item("InfantProcedureID")) & _
                    " and CommentsByStaffID = " & SQLStr(drPatientNotes.Item("CreatedForUserID"))

                Dim dtProcedureComments As DataTable = Nothing
                ICLADO.CreateAndFillDt(strSQL, dtProcedureComments)

                For Each drProcedureComment As DataRow In dtProcedureComments.Rows
                    Print_Procedure_Comments(drProcedureComment)
                Next


                ' The event flowsheet is printed after the comments, so each procedure's block
                ' reads as procedure, comments, then events.
                PrintEventFlowsheetForProcedure(drListProcedure)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Prints the procedures that are still open at DataRetrievalEndDateTime, each with all of its
    ''' comments and its event flowsheet.
    ''' </summary>
    Private Sub Format_ProcedureInProgress_Lines()

        ' A procedure is open if it started at or before the end time and either has no end date
        ' or ended after the end time. With an end time of 12:00, a procedure from 09:00 to 14:00
        ' is included, but one that ended at 11:00 is not.
        Dim strSQL As String = "Select ListInfantProcedures.*,  CodeDescription as VerifyMethod " & _
            " from ListInfantProcedures  " & _
            "left outer join NursingFlowsheetCodes on ListInfantProcedures.InternalProcVerifyMethodID = NursingFlowsheetCodes.NursingFlowsheetCodeID " & _
            " where  orgid = " & SQLStr(Infant.OrgID) & _
            " and PatientID = " & SQLInt(Infant.PatientID) & _
            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
            " and DateStarted + TimeStarted <= " & SQLDateTime(DataRetrievalEndDateTime, True) & _
            " and (DateEnded IS NULL or DateEnded + TimeEnded > " & SQLDateTime(DataRetrievalEndDateTime, True) & ") " & _
            " order by DateEnded + TimeEnded"

        Dim dtListInfantProcedures As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtListInfantProcedures)


        For Each drListProcedure As DataRow In dtListInfantProcedures.Rows
            Print_Procedure(drListProcedure)

            ' All comments on the procedure are printed, whoever wrote them.
            strSQL = "Select ProcedureComments.*, LastName, Middlename, Firstname " & _
                "from ProcedureComments  " & _
                "Left join MedicalStaff on MedicalStaff.MedicalStaffID = ProcedureComments.CommentsByStaffID " & _
                " where InfantProcedureID = " & _
                SQLDbl(drListProcedure.Item("InfantProcedureID"))

            Dim dtProcedureComments As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL, dtProcedureComments)

            For Each drProcedureComment As DataRow In dtProcedureComments.Rows
                Print_Procedure_Comments(drProcedureComment)
            Next


            PrintEventFlowsheetForProcedure(drListProcedure)
        Next

    End Sub

    ''' <summary>
    ''' Prints the procedures that ended within the retrieval window, ordered by end time, each with
    ''' all of its comments and its event flowsheet.
    ''' </summary>
    Private Sub Format_ProceduresPerformed_Lines()

        ' Both window bounds are inclusive. A procedure that ends exactly at
        ' DataRetrievalEndDateTime appears here and is left out of the in-progress list, which
        ' requires an end after that moment.
        Dim strSQL As String = "Select ListInfantProcedures.*, CodeDescription as VerifyMethod " & _
                " from ListInfantProcedures  " & _
                "left outer join NursingFlowsheetCodes on ListInfantProcedures.InternalProcVerifyMethodID = NursingFlowsheetCodes.NursingFlowsheetCodeID " & _
                " where  orgid = " & SQLStr(Infant.OrgID) & _
                " and PatientID = " & SQLInt(Infant.PatientID) & _
                " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
                " and (DateEnded + TimeEnded >= " & SQLDateTime(DataRetrievalStartDateTime, True) & _
                " and DateEnded + TimeEnded <= " & SQLDateTime(DataRetrievalEndDateTime, True) & ") " & _
                " order by DateEnded + TimeEnded"

        Dim dtListInfantProcedures As DataTable = Nothing
        ICLADO.CreateAndFillDt(strSQL, dtListInfantProcedures)


        For Each drListProcedure As DataRow In dtListInfantProcedures.Rows
            Print_Procedure(drListProcedure)

            strSQL = "Select ProcedureComments.*, LastName, Firstname, MiddleName " & _
                "from ProcedureComments  " & _
                "Left join MedicalStaff on MedicalStaff.MedicalStaffID = ProcedureComments.CommentsByStaffID " & _
                " where InfantProcedureID = " & _
                SQLDbl(drListProcedure.Item("InfantProcedureID"))

            Dim dtProcedureComments As DataTable = Nothing
            ICLADO.CreateAndFillDt(strSQL, dtProcedureComments)

            For Each drProcedureComment As DataRow In dtProcedureComments.Rows
                Print_Procedure_Comments(drProcedureComment)
            Next


            ' Runs for every procedure, including those that have no comments.
            PrintEventFlowsheetForProcedure(drListProcedure)
        Next

    End Sub


#End Region


End Class
End Namespace
