' Writes the infant's admission history, respiratory therapy readings and note-linked tasks into a
' clinical note, sending every line through Print_Line with the arguments 3 and
' LineTypeEnum.DataLine. All three parts read the shared Infant and its active admission. The
' respiratory part also uses ClinicalDataTimeFrame and DarFormat, and the task part uses
' DataRetrievalStartDateTime and DataRetrievalEndDateTime. CheckForTasks gates the task output on
' a note line code, then calls Format_TaskLines twice: first for completed tasks, then for
' incomplete checklists.
Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports ICAREInterfaces

Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' Prints the admission's stored GeneralComments if an admitdata row exists. Otherwise it
    ''' builds the text in this order: history, optional birth measurements, optional resuscitation,
    ''' maternal text, then admit procedures. It prints that text and commits it, so later calls
    ''' find the row and print the saved text instead.
    ''' </summary>
    Private Sub Format_MaternalHistory_Lines()
        Dim SQL As String = "Select GeneralComments from admitdata where " & _
                            " orgid = " & SQLStr(Infant.OrgID) & _
                            " and PatientID = " & SQLInt(Infant.PatientID) & _
                            " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID)
        Dim PrintLine As String
        Dim dtAdmitData As DataTable = Nothing
        Call CreateAndFillDt(SQL, dtAdmitData, Nothing)
        ' The branch depends only on whether a row exists, not on its content, so data changed
        ' after the first save is not regenerated here.
        If dtAdmitData.Rows.Count > 0 Then
            PrintLine = DbStr(dtAdmitData.Rows(0).Item("GeneralComments"))
            Call Print_Line(PrintLine, 3, LineTypeEnum.DataLine)
        Else
            Dim GeneralComments As String = Generate_History_Text(Infant)
            ' Birth measurements and resuscitation text are each added only when their NNM config
            ' flag is true.
            If DbBool(NNMConfigItem("DocAdmitHistBirthMeasurements")) Then
                GeneralComments = GeneralComments & Generate_Birth_Measurements_Text(Infant.OrgID, Infant.PatientID)
            End If
            If DbBool(NNMConfigItem("DocAdmitHistIncResusc")) Then
                GeneralComments = GeneralComments & Generate_Resuscitation_Text(Infant.OrgID, Infant.PatientID)
            End If
            GeneralComments = GeneralComments & Generate_Maternal_Text(Infant)
            ' drPatientNotes must already hold the current note row, because its CreatedForUserID
            ' is passed to the procedure text.
            GeneralComments = GeneralComments & Generate_Procedure_Text(Infant, "admit", DbStr(drPatientNotes.Item("CreatedForUserID")))
            PrintLine = GeneralComments
            Call Print_Line(PrintLine, 3, LineTypeEnum.DataLine)
            ' Saving the generated text makes this the only time it is built for the admission.
            Dim admitdata As mdlAdmitHistoryText = mdlAdmitHistoryText.CreateAdmitData(Infant)
            admitdata.FieldStr("GeneralComments") = GeneralComments
            admitdata.Commit()
        End If
    End Sub
    ''' <summary>
    ''' Prints up to two lines. The first joins the latest ET tube size and the latest taped-at
    ''' value, each taken from its own most recent non-revised row that has the value. The second
    ''' gives the latest nasal assessment. A line prints only when it is not blank, and gets the "D:
    ''' " prefix in DAR format.
    ''' </summary>
    Private Sub Format_RTDetail_Lines()
        Dim SQL As String
        Dim strLineData As String = ""
        Dim dtResults As DataTable = Nothing
        ' ClinicalDataTimeFrame is spliced in as a raw SQL fragment between the other conditions.
        SQL = "Select top 1 * from InfantO2TherapyRunDetails where " & _
              " orgid = " & SQLStr(Infant.OrgID) & _
              " and PatientID = " & SQLInt(Infant.PatientID) & _
              Me.ClinicalDataTimeFrame & _
              " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
              " and Revised = 0 " & _
              " and VentTubeSize is not null " & _
              " order by datadate desc, datatime desc"
        Call Garvefen.ICLADO.CreateAndFillDt(SQL, dtResults)
        If dtResults.Rows.Count > 0 Then
            With dtResults.Rows.Item(0)
                ' Each reading ends with three spaces, giving for example "ET Tube Size on <date
                ' time>: 3.5   ET Tube Taped At on ...". The trailing spaces are trimmed only for
                ' the blank check below, not in the printed text.
                strLineData = strLineData & "ET Tube Size on " & DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & ": " & DbDbl(.Item("VentTubeSize")).ToStrISODecimalPlaces(, "InfantO2TherapyRunDetails", "VentTubeSize") & "   "
            End With
        End If
        SQL = "Select top 1 * from InfantO2TherapyRunDetails where " & _
          " orgid = " & SQLStr(Infant.OrgID) & _
          " and PatientID = " & SQLInt(Infant.PatientID) & _
          Me.ClinicalDataTimeFrame & _
          " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
          " and Revised = 0 " & _
          " and VentTubeTapedAt is not null " & _
          " order by datadate desc, datatime desc"
        Call Garvefen.ICLADO.CreateAndFillDt(SQL, dtResults)
        If dtResults.Rows.Count > 0 Then
            With dtResults.Rows.Item(0)
                strLineData = strLineData & "ET Tube Taped At on " & DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & ": " & DbDbl(.Item("VentTubeTapedAt")).ToStrISODecimalPlaces(, "InfantO2TherapyRunDetails", "VentTubeTapedAt") & "   "
            End With
        End If
        If Trim(strLineData) <> "" Then
            If DarFormat Then
                strLineData = "D:  " & strLineData
            End If
            Call Print_Line(strLineData, 3, LineTypeEnum.DataLine)
        End If

        ' The buffer is cleared so the nasal assessment prints on its own line, separate from the
        ' tube readings.
        strLineData = ""
        ' Rows count only when their assessment ID list is neither null nor an empty string.
        SQL = "Select top 1 DataDate, DataTime, InternalNasalAssessmentsID " & _
              " from NrsVitals where " & _
              " orgid = " & SQLStr(Infant.OrgID) & _
              " and  PatientID = " & SQLInt(Infant.PatientID) & _
              Me.ClinicalDataTimeFrame & _
              " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
              " and Revised = 0 " & _
              " and InternalNasalAssessmentsID is not null " & _
              " and InternalNasalAssessmentsID <> '' " & _
              " order by datadate desc, datatime desc"
        dtResults = Nothing
        Call Garvefen.ICLADO.CreateAndFillDt(SQL, dtResults)
        If dtResults.Rows.Count > 0 Then
            With dtResults.Rows.Item(0)
                strLineData = strLineData & "Nasal Assessment on " & DbDateTimeCombineStr(.Item("DataDate"), .Item("DataTime")) & ": "
                ' The stored list of flowsheet code IDs is turned into readable entry text.
                strLineData = strLineData & Garvefen.Flowsheet.NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(.Item("InternalNasalAssessmentsID")))
            End With
        End If
        If Trim(strLineData) <> "" Then
            If DarFormat Then strLineData = "D:  " & strLineData
            Call Print_Line(strLineData, 3, LineTypeEnum.DataLine)
        End If
    End Sub
    ''' <summary>
    ''' A cheap existence check against TaskCodeOutlines comes first, so nothing prints unless some
    ''' task code is outlined for this note line code.
    ''' </summary>
    Private Sub CheckForTasks(ByVal NoteLineCodeID As String)
        Dim SQL = "Select TOP 1 'found' from TaskCodeOutlines where NoteLineCodeID = " & SQLStr(NoteLineCodeID)
        If Nothing IsNot ExecScalar(SQL) Then
            ' The completed pass takes any task type that has both a date and a time. It filters
            ' by org and patient but not by admission or time window, and sorts by combined
            ' date-time and then description. Joining the outline on this NoteLineCodeID makes its
            ' flag columns come from the matching outline.
            SQL = "Select Tasks.*, " &
                  " TaskCodes.DischargePlanningTask, " &
                  " TaskCodeOutlines.OnlyIncludeWithinTimeframe, " &
                  " TaskCodeOutlines.PrintScoreOnly, " &
                  " TaskCodeOutlines.NodePrintStatusComplete, " &
                  " FirstName, MiddleName, LastName from Tasks " &
                  " left join TaskCodes on Tasks.TaskCodeID = TaskCodes.TaskCodeID " &
                  " left join MedicalStaff on Tasks.PerformedByID = MedicalStaff.MedicalStaffID " &
                  " left join TaskCodeOutlines ON TaskCodes.TaskCodeID = TaskCodeOutlines.TaskCodeID AND TaskCodeOutlines.NoteLineCodeID = " & SQLStr(NoteLineCodeID) &
                  " where OrgID = " & SQLStr(Infant.OrgID) & _
                  " and PatientID = " & SQLInt(Infant.PatientID) & _
                  " and DataDate is not null and datatime is not null " & _
                  " and Tasks.TaskCodeID IN (Select TaskCodeID from TaskCodeOutlines where NoteLineCodeID = " & SQLStr(NoteLineCodeID) & ")" & _
                  " order by DataDate + DataTime, Tasks.TaskDescription "
            Call Format_TaskLines(SQL, "completed")

            ' The incomplete pass takes only Checklist tasks with no DataDate and has no ORDER BY.
            ' It selects NodePrintStatusIncomplete, the column the incomplete path reads.
            SQL = "SELECT Tasks.*, FirstName, MiddleName, LastName, " &
                                  " TaskCodeOutlines.NodePrintStatusIncomplete, " & _
                                  " TaskCodeOutlines.OnlyIncludeWithinTimeframe, " &
                                  " TaskCodeOutlines.PrintScoreOnly " &
                                  " FROM Tasks " & _
                                  " LEFT JOIN TaskCodes ON Tasks.TaskCodeID = TaskCodes.TaskCodeID " & _
                                  " LEFT JOIN MedicalStaff ON Tasks.PerformedByID = MedicalStaff.MedicalStaffID " &
                                  " left join TaskCodeOutlines ON TaskCodes.TaskCodeID = TaskCodeOutlines.TaskCodeID AND TaskCodeOutlines.NoteLineCodeID = " & SQLStr(NoteLineCodeID) &
                                  " WHERE Tasks.TaskType = 'Checklist'" & _
                                  " AND OrgID = " & SQLStr(Infant.OrgID) & _
                                  " AND PatientID = " & SQLInt(Infant.PatientID) & _
                                  " AND DataDate IS NULL " & _
                  " and Tasks.TaskCodeID IN (Select TaskCodeID from TaskCodeOutlines where NoteLineCodeID = " & SQLStr(NoteLineCodeID) & ")"
            Call Format_TaskLines(SQL, "incomplete")
        End If
    End Sub
    ''' <summary>
    ''' Any status string other than exactly "completed" follows the incomplete path. Each row
    ''' passes a filter, gets one of four formats, and then goes to PrintEventFlowsheetForGenTask.
    ''' </summary>
    Private Sub Format_TaskLines(ByVal SQL As String, ByVal WorkingOnTasksWithStatus As String)

        Dim DefLineData As String = ""
        Dim dt As DataTable = Nothing
        Call CreateAndFillDt(SQL, dt, Nothing)
        Dim nodePrintStatus As Integer
        For Each dr As DataRow In dt.Rows
            If WorkingOnTasksWithStatus = "completed" Then
                ' With OnlyIncludeWithinTimeframe set, a completed task must fall in the inclusive
                ' retrieval window. For a 08:00–20:00 window, a task at 20:00 is kept and one at
                ' 21:15 is skipped.
                If DbBool(dr.Item("OnlyIncludeWithinTimeframe")) Then
                    If IsDBNull(dr.Item("DataDate")) OrElse (DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime")) < DataRetrievalStartDateTime Or DbDateTimeCombine(dr.Item("DataDate"), dr.Item("DataTime")) > DataRetrievalEndDateTime) Then
                        Continue For
                    End If
                End If
                nodePrintStatus = DbInt(dr.Item("NodePrintStatusComplete"))
            Else
                nodePrintStatus = DbInt(dr.Item("NodePrintStatusIncomplete"))
                ' Incomplete checklists with NoNodes are skipped. OnlyCompletedWithinTimeframe
                ' needs at least one TaskResults row whose checklist date-time lies inside the
                ' inclusive window.
                If nodePrintStatus = ChecklistTool.NodePrintStatus.NoNodes Then
                    Continue For
                ElseIf nodePrintStatus = ChecklistTool.NodePrintStatus.OnlyCompletedWithinTimeframe Then
                    SQL = "Select top 1 'found' " & _
                          "FROM TaskResults " & _
                          " WHERE TaskID = " & DbInt(dr.Item("TaskID")) & _
                          " and ChecklistDate + ChecklistTime >= " & SQLDateTime(DataRetrievalStartDateTime, True) & _
                          " and ChecklistDate + ChecklistTime <= " & SQLDateTime(DataRetrievalEndDateTime, True)
                    If Nothing Is ExecScalar(SQL, Nothing, False) Then
                        Continue For
                    End If
                End If
            End If

            ' "Single Task" is checked first, so its format ignores PrintScoreOnly and node
            ' status.
            If DbStr(dr.Item("TaskType")) = "Single Task" Then
                DefLineData = DbStr(dr.Item("TaskDescription")) & " by " & FormatedName(dr.Item("FirstName"), dr.Item("MiddleName"), dr.Item("LastName")) & " on " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime"))
                If Trim(DbStr(dr.Item("ResultsSummary"))) <> "" Then
                    DefLineData = DefLineData & " (" & DbStr(dr.Item("ResultsSummary")) & ");"
                End If
                If Trim(DbStr(dr.Item("TaskComments"))) <> "" Then
                    DefLineData = DefLineData & "  " & DbStr(dr.Item("TaskComments"))
                End If
                ' The ";" is appended only after a results summary. It is removed when it ends the
                ' line, so "X by Y on D (ok);" becomes "X by Y on D (ok)". If comments follow, it
                ' stays.
                If Right(DefLineData, 1) = ";" Then
                    DefLineData = Left(DefLineData, Len(DefLineData) - 1)
                End If
                ' Each task entry is preceded by a blank data line.
                Call Print_Line(" ", 3, LineTypeEnum.DataLine)
                Call Print_Line(DefLineData, 3, LineTypeEnum.DataLine)
            ElseIf DbBool(dr.Item("PrintScoreOnly")) Then
                If DbStr(dr.Item("TaskType")) = "Score Tree" Then
                    ' The score comes from the SortOrder 0 result row. A missing row or a null
                    ' score prints as 0.
                    SQL = "SELECT CurrentScore FROM TaskResults WHERE TaskID = " & SQLInt(dr.Item("TaskID")) & " AND SortOrder = 0"
                    Dim CurrentScore As Double
                    Dim obj As Object = ExecScalar(SQL, Nothing, False)
                    If obj IsNot Nothing AndAlso Not IsDBNull(obj) Then
                        CurrentScore = DbDbl(obj)
                    Else
                        CurrentScore = 0
                    End If
                    DefLineData = DbStr(dr.Item("TaskDescription")) & " by " & FormatedName(dr.Item("FirstName"), dr.Item("MiddleName"), dr.Item("LastName")) & " on " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime")) & " Score: " & CurrentScore.ToStrISODecimalPlaces(5, Nothing, Nothing)
                    Call Print_Line(" ", 3, LineTypeEnum.DataLine)
                    Call Print_Line(DefLineData, 3, LineTypeEnum.DataLine)
                End If
            ElseIf nodePrintStatus <> ChecklistTool.NodePrintStatus.NoNodes Then
                If DbStr(dr.Item("TaskType")) = "Score Tree" Then
                    DefLineData = DbStr(dr.Item("TaskDescription")) & " by " & FormatedName(dr.Item("FirstName"), dr.Item("MiddleName"), dr.Item("LastName")) & " on " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime"))
                ElseIf IsDBNull(dr.Item("DataDate")) Then
                    DefLineData = DbStr(dr.Item("TaskDescription")) & " - not yet completed "
                Else
                    DefLineData = DbStr(dr.Item("TaskDescription")) & " completed on " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime"))
                End If

                If Trim(DbStr(dr.Item("TaskComments"))) <> "" Then
                    DefLineData = DefLineData & "  " & DbStr(dr.Item("TaskComments"))
                End If
                Call Print_Line(" ", 3, LineTypeEnum.DataLine)
                Call Print_Line(DefLineData, 3, LineTypeEnum.DataLine)
                Call PrintNodes(dr, nodePrintStatus)
            Else
                DefLineData = DbStr(dr.Item("TaskDescription")) & " on " & DbDateTimeCombineStr(dr.Item("DataDate"), dr.Item("DataTime"))
                Call Print_Line(" ", 3, LineTypeEnum.DataLine)
                Call Print_Line(DefLineData, 3, LineTypeEnum.DataLine)
            End If
            ' Runs for every row that was not skipped, whether or not a line was printed above.
            Call PrintEventFlowsheetForGenTask(dr, WorkingOnTasksWithStatus)
        Next
    End Sub
End Class
End Namespace
