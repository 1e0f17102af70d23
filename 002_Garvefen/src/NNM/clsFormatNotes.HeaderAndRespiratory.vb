' Builds the header, line comments, plan lines, amendment list and respiratory section of a
' patient note preview. Each part queries database tables, formats strings, and hands them to
' Print_Line or Print_Line_Comment with an indent level and line type. NoteSigned decides the
' source: unsigned notes regenerate the header from a template and pull in preset or plan-flagged
' comments, while signed notes print only stored rows. NursingFlowsheetEnabled picks the
' respiratory route, and both routes print the supplemental O2 summary and the latest blood gas.
' ClinicalDataTimeFrame is appended as an extra SQL condition, and DarFormat prefixes "D:  " onto
' the intubation and blood gas lines.
Option Strict On

Imports Microsoft
Imports Garvefen.GlobalsNameSpace
Imports Garvefen.lib
Imports Garvefen.Flowsheet

Namespace NNM
Partial Public Class clsFormatNotes

#Region "Note Preview code"
    ''' <summary>
    ''' An unsigned note gets its header freshly generated from the configured unsigned template. A
    ''' signed note reprints the stored header text instead, one level-1 header line per stored row,
    ''' and nothing if no row is found.
    ''' </summary>
    Private Sub Print_Note_Header()
        If Not NoteSigned Then
            Dim sHeader As String
            sHeader = GenTextFromNote(NNMConfig.NNMConfigItem("NoteHeaderTemplateUnsigned"), PatientNoteID, False, "")
            Me.Print_Line(sHeader, 1, LineTypeEnum.Header)
        Else
            ' Stored header text for a note is kept in PatientNoteLineComments under
            ' PatientNoteLineID 0, so this query reads only that slot.
            Dim TmpSQL As String = "Select PatientNoteComment from PatientNoteLineComments Where OrgID = " & SQLStr(CurrentUser.OrgID) & " AND PatientNoteID = " & PatientNoteID & " AND PatientNoteLineID = 0"

            Dim ListofLines As DataTable = Nothing
            CreateAndFillDt(TmpSQL, ListofLines)
            For Each R As DataRow In ListofLines.Rows
                Dim TmpStr As String
                TmpStr = DbStr(R("PatientNoteComment"))
                Me.Print_Line(TmpStr, 1, LineTypeEnum.Header)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the existing comments for one note line and prints each at its own stored LineLevel.
    ''' Presets are seeded only when the note is unsigned and the line has no comments yet, so a
    ''' signed note or an already-commented line never receives presets.
    ''' </summary>
    Private Sub Print_NoteLineComments(ByVal PatientNoteID As Integer, ByVal PatientNoteLineID As Integer, ByVal NoteLineCodeID As String)
        Dim NoteLineComments As New mstPatientNoteLineComments(Infant, PatientNoteID, PatientNoteLineID)

        NoteLineComments.Fill()
        If NoteSigned = False And NoteLineComments.Count() = 0 Then
            'IF THE NOTE ISN'T ALREADY SIGNED AND THERE ARE NO LINE COMMENTS YET, BRING OVER THE PRE-SET COMMENTS
            Dim TmpSQL As String = "Select * from NoteComments Where CommentType = " & SQLStr(NoteLineCodeID) & " and AutoLoadIntoNote <> 0 order by SortSeq"
            Dim ListofComments As DataTable = Nothing
            CreateAndFillDt(TmpSQL, ListofComments)
            For Each R As DataRow In ListofComments.Rows
                With NoteLineComments
                    .NewEntry()
                    .CurrentEntry("PatientNoteID") = PatientNoteID
                    .CurrentEntry("PatientNoteLineID") = PatientNoteLineID
                    ' CommentNumber takes the preset's SortSeq, so the copied comments keep the
                    ' preset ordering.
                    .CurrentEntry("CommentNumber") = R("SortSeq")
                    .CurrentEntry("PatientNoteComment") = R("comment")
                    .CurrentEntry("PlanFlag") = R("TypicallyPlanComment")
                    ' Marks these rows as copied from presets rather than built from clinical
                    ' data.
                    .CurrentEntry("AutoBuiltFromClinicalData") = False
                    .CurrentEntry("DischargeComment") = R("DischargeComment")
                    ' Level 3 matches the indent used for every data line printed elsewhere in
                    ' this section.
                    .CurrentEntry("LineLevel") = 3
                    .CurrentEntry.Commit()
                End With
            Next
        End If

        'NOW GO THROUGH THE COMMENTS AND PRINT THEM OUT
        For Each pt As mdlPatientNoteLineComments In NoteLineComments
            ' Print out the comment.

            Print_Line_Comment(pt.FieldInt("PatientNoteLineCommentID"), pt.FieldStr("PatientNoteComment"), pt.FieldInt("LineLevel"))

        Next

    End Sub


    ''' <summary>
    ''' Runs two passes. For an unsigned note, plan-flagged comments from this note's other lines
    ''' (NoteLineCodeID not PLAN) are echoed as plain data lines. Then the plan line's own comments
    ''' are printed as line comments, whether or not the note is signed.
    ''' </summary>
    Private Sub Format_Plan_Lines(ByVal PatientNoteLineID As Integer)
        Dim dt As DataTable = Nothing
        If NoteSigned = False Then
            Dim sSql As String = "Select * from ListPatientNoteLineComments Where orgid = " & SQLStr(Infant.OrgID) & " and PatientID = " & SQLInt(Infant.PatientID) & " and PlanFlag <> 0 and NoteLineCodeID <> 'PLAN' and PatientNoteID = " & PatientNoteID & " order by PlanSectionCommentNumber"
            dt = Nothing
            CreateAndFillDt(sSql, dt)
            ' A row with any LabTime value is skipped in the echo pass.
            For Each r As DataRow In dt.Rows
                ' Don't display the lab automatically brought over.
                If DbStr(r("LabTime")).Length = 0 Then Print_Line(DbStr(r("PatientNoteComment")), 3, LineTypeEnum.DataLine)
            Next
        End If

        ' Both queries order by PlanSectionCommentNumber, so echoed comments and the plan line's
        ' own comments follow the same ordering scheme.
        Dim sSql1 As String = "Select * from PatientNoteLineComments Where  PatientNoteID = " & PatientNoteID & " and PatientNoteLineID = " & PatientNoteLineID & " order by PlanSectionCommentNumber"
        CreateAndFillDt(sSql1, dt)
        For Each r As DataRow In dt.Rows
            ' A null comment becomes a single space in the in-memory row, so the blank test below
            ' treats it as empty and it is still printed.
            If IsDBNull(r("PatientNoteComment")) Then r("PatientNoteComment") = " "
            ' If this is the lab and there is no continuation. Then don't display it on the note.
            If (DbStr(r("PatientNoteComment")) <> DbStr(r("LabTypePlanned")) & " " & DbStr(r("LabTime")) Or Trim(DbStr(r("PatientNoteComment"))).Length = 0) = True Then
                ' Hides a comment only when it equals exactly LabTypePlanned, a space, and
                ' LabTime. For example, with "CBC" and "0600", a comment of "CBC 0600" is hidden
                ' but "CBC 0600 repeat" prints. A blank comment always prints, even when both lab
                ' fields are empty and the built string is " ".
                Print_Line_Comment(CInt(r("PatientNoteLineCommentID")), DbStr(r("PatientNoteComment")), 3)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Collects the current admission's Amendment events whose Status is not Pending, oldest first.
    ''' It joins them into one text block under an intro sentence, with a blank line after each. If
    ''' there are no rows, nothing is printed.
    ''' </summary>
    Private Sub Format_Amendment_Lines()
        Dim sSql = "Select * from InformationEvents Where  OrgID = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " AND AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & " AND EventID = 'Amendment' " & " AND Status <> 'Pending' ORDER BY DataDate + DataTime"
        Dim dt As DataTable = Nothing
        CreateAndFillDt(sSql, dt)

        If dt.Rows.Count > 0 Then
            Dim Tms As String = "The following proposed amendments have been accepted/denied:" & ControlChars.NewLine & ControlChars.NewLine
            For Each r As DataRow In dt.Rows
                Dim ln As String
                ln = "'" & DbStr(r("AmendmentText")) & "' requested by " & DbStr(r("RequestedBy")) & " on " & DbDateTimeCombineStr(r("DataDate"), r("DataTime")) & ". " & DbStr(r("Status")) & " by " & DbStr(r("StatusDeterminedBy")) & " on " & DbDateTimeCombineStr(r("StatusDeterminedDate"), r("StatusDeterminedTime"))
                ' EventDetail, when present, is appended as reviewer comments; otherwise the
                ' sentence is closed with a period.
                If Not IsDBNull(r("EventDetail")) Then
                    ln = ln & " with the following comments: " & DbStr(r("EventDetail"))
                Else
                    ln = ln & "."
                End If
                ln = ln & ControlChars.NewLine & ControlChars.NewLine

                Tms = Tms & ln

            Next
            ' The whole block goes out as a single data line, so the embedded newlines carry the
            ' layout.
            Print_Line(Tms, 3, LineTypeEnum.DataLine)
        End If
    End Sub

#Region "RESP Section: Supplemental O2, Respiratory Assessment, SIMV Rate, Intubations, Blood Gas"
    Private Sub Format_RESP_Lines()
        If Me.NursingFlowsheetEnabled Then
            Call Format_RESP_Lines_NursingFlowsheet()
        Else
            Call Format_RESP_Lines_Without_NursingFlowsheet()
        End If
    End Sub

    ''' <summary>
    ''' Without the nursing flowsheet, the section is just the O2 summary followed by the latest
    ''' blood gas, and it has no intubation list.
    ''' </summary>
    Private Sub Format_RESP_Lines_Without_NursingFlowsheet()
        Dim sRespInfo As String
        sRespInfo = ""
        'Supplemental O2 
        sRespInfo = GenerateO2String(ClinicalDataTimeFrame)

        ' A Nothing or empty O2 string prints no line at all.
        If Not sRespInfo Is Nothing AndAlso sRespInfo.Length > 0 Then
            Print_Line(sRespInfo, 3, LineTypeEnum.DataLine)
        End If

        Call Format_RESP_Lines_Get_BloodGas()

    End Sub
    'Use NURSING FLOWSHEET code entries to document resp. status in progress notes.
    Private Sub Format_RESP_Lines_NursingFlowsheet()
        'Supplemental O2 
        Dim sRespInfo As String, sSql As String, dt As DataTable
        sRespInfo = GenerateO2String(ClinicalDataTimeFrame)
        If Not sRespInfo Is Nothing AndAlso sRespInfo.Length > 0 Then
            Print_Line(sRespInfo, 3, LineTypeEnum.DataLine)
        End If

        Call Format_RESP_Lines_Get_BloodGas()

        'INTUBATIONS
        sSql = "Select * from InfantO2TherapyRunDetails" & _
        " Where  OrgID = " & SQLStr(Infant.OrgID) & _
        " and PatientID = " & SQLInt(Infant.PatientID) & _
        " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
        ClinicalDataTimeFrame & " and revised = 0 " & _
       " and Intubated = 1" & _
        " order by DataDate + DataTime"
        ' Only non-revised rows flagged Intubated within the clinical time frame are listed, in
        ' date-time order.
        dt = Nothing
        CreateAndFillDt(sSql, dt)
        If dt.Rows.Count > 0 Then
            sRespInfo = "Intubations: "
            For Each r As DataRow In dt.Rows
                ' Comparing against the bare prefix tells the first entry apart, so the ",  "
                ' separator goes only between entries. Two rows give "Intubations: <time1>
                ' <reason1>,  <time2>".
                If sRespInfo <> "Intubations: " Then sRespInfo = sRespInfo & ",  "
                sRespInfo = sRespInfo & DbDateTimeCombineStr(r("DataDate"), r("DataTime"))
                If DbStr(r("IntubatedReason")).Length > 0 Then sRespInfo = sRespInfo & " " & DbStr(r("IntubatedReason"))
            Next
            If Me.DarFormat Then
                sRespInfo = "D:  " & sRespInfo
            End If
            Print_Line(sRespInfo, 3, LineTypeEnum.DataLine)

        End If
    End Sub

    ''' <summary>
    ''' Takes the single newest non-revised blood gas in the time frame. Each non-null value is
    ''' added with five trailing spaces, followed by the flowsheet text for its InternalType codes,
    ''' then the reading time.
    ''' </summary>
    Private Sub Format_RESP_Lines_Get_BloodGas()
        Dim str As String
        str = ""
        Dim sSql As String, dt As DataTable
        sSql = "Select top 1 * from NrsBloodGases" & _
        " Where  OrgID = " & SQLStr(Infant.OrgID) & _
        " and PatientID = " & SQLInt(Infant.PatientID) & _
        " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & _
        " and Revised = 0 " & _
        ClinicalDataTimeFrame & " order by datadate desc, datatime desc"
        dt = Nothing
        CreateAndFillDt(sSql, dt)
        If dt.Rows.Count > 0 Then
            Dim r As DataRow = dt.Rows(0)
            'DataDate,DataTime,InternalType,O2,HCO3,Base,CO2,Ph
            If Not IsDBNull(r("Ph")) Then str = str & "Ph: " & DbDbl(r("Ph")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "Ph") & "     "
            If Not IsDBNull(r("CO2")) Then str = str & "CO2: " & DbDbl(r("CO2")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "CO2") & "     "
            If Not IsDBNull(r("O2")) Then str = str & "O2: " & DbDbl(r("O2")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "O2") & "     "
            If Not IsDBNull(r("HCO3")) Then str = str & "HCO3: " & DbDbl(r("HCO3")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "HCO3") & "     "
            ' BASE is gated on BaseValue, and the Base column text is placed directly before the
            ' number with no space between them.
            If Not IsDBNull(r("BaseValue")) Then str = str & "BASE: " & DbStr(r("Base")) & DbDbl(r("BaseValue")).ToStrISODecimalPlaces(-1, "NrsBloodGases", "BaseValue") & "     "
            str = str & "" & NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(DbStr(r("InternalType")))
            ' If every value is null and the code lookup returns nothing, no line is printed and
            ' no time is appended.
            If str.Length > 0 Then
                str = str & "   at  " & DbDateTimeCombineStr(r("DataDate"), r("DataTime"))
                If Me.DarFormat Then
                    str = "D:  " & str
                End If
                Print_Line(str, 3, LineTypeEnum.DataLine)
            End If
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
