' Builds the text lines of a nursing note from a patient's NrsABs entries and event flowsheets,
' sending each one through Print_Line with an indent level. The shift summary routine runs three
' queries against NrsABs (event, other entry and summary rows) and turns stored comma-separated
' code IDs into readable descriptions. Three flowsheet routines load event flowsheet models and
' print their generated lines as a timestamp followed by text, for a date range, a procedure or a
' task. NoteLine is a read-only record of one output line. FormatNotesWrap exposes the whole
' formatting run to COM callers as an array of those lines.
Imports System.Runtime.InteropServices
Imports Garvefen.DAL
Imports Garvefen.clsLookup
Imports Garvefen.Flowsheet


Namespace NNM
Partial Public Class clsFormatNotes

    ''' <summary>
    ''' Prints three sections in fixed order: events, other entries, then summaries. When
    ''' PrintAllSummaries is False only the newest summary in the time frame is printed; when True
    ''' every summary is printed, oldest first.
    ''' </summary>
    Private Sub Print_ABs_Lines_for_Shift_Summary(ByVal PrintAllSummaries As Boolean)
        Dim ICL As String
        ICL = ""
        Dim dlgeneric As String
        dlgeneric = ""
        Dim nruneventcount As Integer
        nruneventcount = 0

        Dim EventLitem As String
        EventLitem = ""
        Dim OtherEntLitem As String
        OtherEntLitem = ""
        Dim SummaryLitem As String
        SummaryLitem = ""

        Dim dtns As DataTable = Nothing
        Dim ns As DataRow = Nothing
        Dim dsABsEntryTypes As DataTable
        ' Labels come from the ABsEntryType flowsheet codes rather than fixed text. If a code is
        ' missing from that list, its label stays empty and the lines that use it print without a
        ' label.
        dsABsEntryTypes = NursingFlowsheetCodes.GetFlowsheetCodes("ABsEntryType", True, "").ToTable
        For Each drns As DataRow In dsABsEntryTypes.Rows
            Select Case LCase(DbStr(drns("Code")))
                Case "event"
                    ' The "(s)" suffix makes the label read as singular or plural, so a
                    ' description of "Event" prints as "Event(s)".
                    EventLitem = DbStr(drns("CodeDescription")) & "(s)"
                Case "otherent"
                    OtherEntLitem = DbStr(drns("CodeDescription")) & "(s)"
                Case "summary"
                    SummaryLitem = DbStr(drns("CodeDescription"))
                    ' Upper-cases only the first character and keeps the rest, so "shift summary"
                    ' becomes "Shift summary".
                    SummaryLitem = UCase(Left(SummaryLitem, 1)) & Right(SummaryLitem, Len(SummaryLitem) - 1)

            End Select
        Next
        'events
        ICL = "select * FROM NrsABs where NrsAbs.orgid = " & SQLStr(Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'EVENT' order by datadate desc, datatime desc"
        ' The filled table comes back through dtns. That variable is reused by every later query
        ' in this method, so each query replaces the rows of the one before it.
        ICLADO.CreateAndFillDt(ICL, dtns, Nothing)
        If dtns.Rows.Count = 0 Then
            ' Runs only when the clinical time frame holds no events. It looks back without a
            ' lower date bound, up to DataRetrievalEndDateTime, for the newest event that has an
            ' InternalActivity value. The date of that event goes into a "No Event(s) since ..."
            ' line.
            ICL = " SELECT top 1 *  FROM NrsABs  where NrsABs.orgid = " & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " and AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) & " and DataDate + DataTime <= " & SQLDateTime(DataRetrievalEndDateTime, True) & " and revised <> 1  and EntryType = 'EVENT' and InternalActivity is not null  order by datadate desc, datatime desc"
            ICLADO.CreateAndFillDt(ICL, dtns, Nothing)
            If dtns.Rows.Count = 0 Then
                ' No qualifying event exists for this admission at all, so only the bare "No ..."
                ' line is printed.
                dlgeneric = " No " & EventLitem
                Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Else
                ns = dtns.Rows(0)
                dlgeneric = " No " & EventLitem & " since " & DbDateTimeCombineStr(ns("DataDate"), ns("DataTime"))
                Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            End If
        Else
            Dim InternalActivityEvent As String
            InternalActivityEvent = ""
            For Each ns In dtns.Rows
                InternalActivityEvent = CCM(InternalActivityEvent, DbStr(ns("InternalActivity")), ", ")
            Next
            nruneventcount = dtns.Rows.Count
            dlgeneric = " " & ToStrISO(nruneventcount) & " " & EventLitem & " related to "
            Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Dim EntryList() As String
            ' The resolved entries come back as one string and are split on commas, one entry per
            ' printed line, each trimmed of surrounding spaces.
            EntryList = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(InternalActivityEvent).Split(CommaCHR)
            ' Splitting an empty string yields one empty element. That single-blank result is
            ' therefore the case where no activity codes resolved to any entry.
            If EntryList.Count = 1 And EntryList(0) = "" Then
                dlgeneric = "      No related activities noted"
                Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Else
                For Each entry As String In EntryList
                    dlgeneric = "    " & Trim(entry)
                    Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
                Next
            End If
        End If

        nruneventcount = 0
        'other entry
        ICL = "select NrsAbs.* from NrsAbs  where NrsAbs.orgid = " & SQLStr(Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'OTHERENT' order by datadate desc, datatime desc"
        ICLADO.CreateAndFillDt(ICL, dtns, Nothing)
        Dim InternalActivityOther As String
        InternalActivityOther = ""
        For Each ns In dtns.Rows
            InternalActivityOther = CCM(InternalActivityOther, DbStr(ns("InternalActivity")), ", ")
        Next
        nruneventcount = dtns.Rows.Count
        ' Unlike events, other entries print nothing at all when the time frame has none: there is
        ' no "No ..." line and no fallback lookup.
        If nruneventcount > 0 Then
            dlgeneric = " " & ToStrISO(nruneventcount) & " " & OtherEntLitem & " related to "
            Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Dim EntryList() As String
            EntryList = NursingFlowsheetCodes.GetEntriesSTRINGFromFlowsheetCodeIDList(InternalActivityOther).Split(CommaCHR)
            If EntryList.Count = 1 And EntryList(0) = "" Then
                dlgeneric = "      No related activities noted"
                Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Else
                For Each entry As String In EntryList
                    dlgeneric = "    " & Trim(entry)
                    Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
                Next
            End If
        End If


        ' A descending sort with "top 1" returns the newest summary. Printing all summaries
        ' switches to an ascending sort so they read in time order.
        If Not PrintAllSummaries Then
            ICL = "select top 1 NrsAbs.NrsABsID, NrsAbs.DataDate, NrsAbs.DataTime, NrsAbs.InternalObservation FROM NrsABs  where NrsAbs.orgid = " & SQLStr(Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'SUMMARY' order by datadate desc, datatime desc"
        Else
            ICL = "select NrsAbs.NrsABsID, NrsAbs.DataDate, NrsAbs.DataTime, NrsAbs.InternalObservation FROM NrsABs  where NrsAbs.orgid = " & SQLStr(Infant.OrgID) & " and NrsAbs.patientid = " & SQLInt(Infant.PatientID) & " and NrsAbs.admitid = " & SQLInt(Infant.ActiveAdmission.AdmitID) & ClinicalDataTimeFrame & " and NrsAbs.revised <> 1 and NrsAbs.EntryType = 'SUMMARY' order by datadate, datatime"
        End If
        ICLADO.CreateAndFillDt(ICL, dtns, Nothing)

        For Each ns In dtns.Rows
            dlgeneric = " " & SummaryLitem & "  at " & DbDateTimeCombineStr(ns("DataDate"), ns("DataTime")) & ": "
            Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Dim summarylist As List(Of String)
            ' InternalObservation holds a comma-separated list of flowsheet code IDs. Each ID
            ' becomes one description line.
            summarylist = FlowsheetCodeDescriptionList(DbStr(ns("InternalObservation")))
            ' An empty InternalObservation gives a list holding a single "" from
            ' FlowsheetCodeDescriptionList, which is reported as "No summary noted".
            If summarylist.Count = 1 And summarylist(0) = "" Then
                dlgeneric = "      No summary noted"
                Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
            Else
                For Each entry As String In summarylist
                    dlgeneric = "    " & entry
                    Print_Line(dlgeneric, 3, LineTypeEnum.DataLine)
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Maps a comma-separated list of numeric code IDs to their descriptions, keeping positions.
    ''' For example, "12,,7" gives the description of 12, then "", then the description of 7. An
    ''' empty input returns a one-element list holding "". A non-numeric item makes CInt throw.
    ''' </summary>
    Private Function FlowsheetCodeDescriptionList(ByVal InternalCodes As String) As List(Of String)
        Dim ListOfCodes() As String
        ListOfCodes = InternalCodes.Split(CommaCHR)

        Dim EntryList As List(Of String)
        EntryList = New List(Of String)
        For Each EntryNr As String In ListOfCodes
            If EntryNr <> ""
                EntryList.Add(NursingFlowsheetCodes.GetDescription(CInt(EntryNr)))
            Else
                EntryList.Add("")
            End If
        Next
        Return EntryList
    End Function

    ''' <summary>
    ''' For each event flowsheet in the retrieval window, prints a header line at level 3, the
    ''' flowsheet's generated lines at level 4, and a blank level-3 line as a separator.
    ''' </summary>
    Private Sub Format_EventFlowsheets_Lines()
        Dim strLine As String = ""
        Dim strLineEventType As String = ""
        Dim EventFlowsheetAry As EventFlowsheet.mstEventFlowsheet
        Dim mdlEventFlowsheetModels As EventFlowsheet.FlowsheetEventModelManager
        Dim flowsheetModel As EventFlowsheet.mdlEventFlowsheet
        Dim dtEntryLines As DataTable
        Dim drBGFlowsheetEvents As DataRow
        EventFlowsheetAry = EventFlowsheet.mstEventFlowsheet.ForDateRange(Infant, DataRetrievalStartDateTime, DataRetrievalEndDateTime)
        Dim lrow As Integer
        For lrow = 0 To EventFlowsheetAry.Count - 1
            flowsheetModel = EventFlowsheetAry(lrow)
            strLineEventType = ""
            ' Uses the manager already held by the model; the procedure and task routines build a
            ' new manager from the model instead.
            mdlEventFlowsheetModels = flowsheetModel.FlowsheetEventModelManager
            Dim ICL As String
            ' The LEFT JOIN keeps the flowsheet row even when its EventType has no code entry, in
            ' which case CodeDescription is null and the header omits the description.
            ICL = "SELECT * FROM EventFlowsheets LEFT JOIN EventFlowsheetCodes ON EventFlowsheets.EventType = EventFlowsheetCodes.EventType WHERE EventFlowsheetID = " & flowsheetModel.FieldInt("EventFlowsheetID")
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt(ICL, dt, Nothing)
            If dt.Rows.Count > 0 Then
                drBGFlowsheetEvents = dt.Rows(0)
                If Not IsDBNull(drBGFlowsheetEvents("CodeDescription")) Then
                    ' Header reads "<description> Event Flowsheet, Started: ", and the start date
                    ' and time are appended next when both are present.
                    strLineEventType = DbStr(drBGFlowsheetEvents("CodeDescription")) & " Event Flowsheet, Started: "
                End If
                If Not IsDBNull(drBGFlowsheetEvents("StartDate")) And Not IsDBNull(drBGFlowsheetEvents("StartTime")) Then
                    strLineEventType = strLineEventType & DbDateTimeCombineStr(drBGFlowsheetEvents("StartDate"), drBGFlowsheetEvents("StartTime"))
                End If
            End If
            dtEntryLines = mdlEventFlowsheetModels.GeneratePrintLines
            ' A flowsheet is skipped entirely when it has no generated lines, or when both the
            ' description and the start date/time were missing so the header is empty.
            If dtEntryLines.Rows.Count > 0 And strLineEventType.Length > 0 Then
                Print_Line(strLineEventType, 3, LineTypeEnum.DataLine)
                Dim drEntryLine As DataRow
                For Each drEntryLine In dtEntryLines.Rows
                    If Not IsDBNull(drEntryLine("DataDateTime")) And GenericADO.DbStr(drEntryLine("DataDateTime")) <> "" Then
                        ' The timestamp is formatted as ISO date-time and followed by four spaces,
                        ' which separate it from the line text.
                        strLine = ToStrISODateTimeFmt(DbDateTime(drEntryLine("DataDateTime"))) & "    "
                    End If
                    If Not IsDBNull(drEntryLine("LineText")) And GenericADO.DbStr(drEntryLine("LineText")) <> "" Then
                        strLine = strLine & DbStr(drEntryLine("LineText"))
                    End If
                    If strLine.Length > 0 Then
                        Print_Line(strLine, 4, LineTypeEnum.DataLine)
                    End If
                Next
                Print_Line("", 3, LineTypeEnum.DataLine)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Prints a procedure's flowsheet lines only when flowsheets are enabled on the row, a
    ''' ProcedureCodeID is present, and that procedure code's EventFlowsheetPrint flag is true.
    ''' </summary>
    Private Sub PrintEventFlowsheetForProcedure(ByVal drProcedure As DataRow)
        ' Do we need to print the flowsheet
        Dim strLine As String = ""
        If GenericADO.DbBool(drProcedure("EventFlowsheetEnable")) And GenericADO.DbStr(drProcedure("ProcedureCodeID")) <> "" Then
            ' Should we always print the complete flowsheet?
            Dim result As Object
            Dim flowsheetModel As EventFlowsheet.mdlEventFlowsheet
            Dim mdlEventFlowsheetModels As EventFlowsheet.FlowsheetEventModelManager
            Dim dtEntryLines As DataTable
            ' Single quotes in the code ID are doubled so the value stays inside the SQL string
            ' literal.
            result = ICLADO.ExecScalar("SELECT EventFlowsheetPrint FROM  ProcedureCodes WHERE ProcedureCodeID  = '" & DbStr(drProcedure("ProcedureCodeID")).Replace("'", "''") & "'", Nothing, False)
            ' A missing row, a DBNull value or a False flag all skip printing. AndAlso keeps CBool
            ' from running on Nothing or DBNull.
            If Not IsNothing(result) AndAlso Not IsDBNull(result) AndAlso CBool(result) = True Then
                ' The flowsheet is located by the "procedure" link type and the InfantProcedureID.
                ' When none exists, nothing is printed.
                flowsheetModel = EventFlowsheet.mdlEventFlowsheet.GetEventFlowsheet(Infant, "procedure", GenericADO.DbStr(drProcedure("InfantProcedureID")))
                If Not IsNothing(flowsheetModel) Then
                    mdlEventFlowsheetModels = New EventFlowsheet.FlowsheetEventModelManager(flowsheetModel)
                    dtEntryLines = mdlEventFlowsheetModels.GeneratePrintLines
                    If dtEntryLines.Rows.Count > 0 Then
                        ' The caption sits at level 3 and the entries one level deeper, at 4.
                        Print_Line("Related flowsheet entries:", 3, LineTypeEnum.DataLine)
                        For Each drEntryLine As DataRow In dtEntryLines.Rows
                            If Not IsDBNull(drEntryLine("DataDateTime")) And GenericADO.DbStr(drEntryLine("DataDateTime")) <> "" Then
                                strLine = ToStrISODateTimeFmt(DbDateTime(drEntryLine("DataDateTime"))) & "    "
                            End If
                            If Not IsDBNull(drEntryLine("LineText")) And GenericADO.DbStr(drEntryLine("LineText")) <> "" Then
                                strLine = strLine & DbStr(drEntryLine("LineText"))
                            End If
                            If strLine.Length > 0 Then
                                Print_Line(strLine, 4, LineTypeEnum.DataLine)
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the procedure routine, but the print flag comes from TaskCodeOutlines for the
    ''' task code and the current drNoteLine's NoteLineCodeID. A status of "completed" reads
    ''' EventFlowsheetPrint; any other status reads EventFlowsheetPrintIncomplete.
    ''' </summary>
    Private Sub PrintEventFlowsheetForGenTask(ByVal drTask As DataRow, ByVal WorkingOnTasksWithStatus As String)
        ' Do we need to print the flowsheet
        Dim strLine As String = ""
        If GenericADO.DbBool(drTask("EventFlowsheetEnable")) Then
            ' Choose the outline with the correct field
            Dim result As Object
            Dim flowsheetModel As EventFlowsheet.mdlEventFlowsheet
            Dim mdlEventFlowsheetModels As EventFlowsheet.FlowsheetEventModelManager
            Dim dtEntryLines As DataTable
            If WorkingOnTasksWithStatus = "completed" Then
                result = ICLADO.ExecScalar("SELECT EventFlowsheetPrint FROM  TaskCodeOutlines WHERE TaskCodeID  = '" & DbStr(drTask("TaskCodeID")).Replace("'", "''") & "' AND NoteLineCodeID = '" & DbStr(drNoteLine("NoteLineCodeID")).Replace("'", "''") & "'", Nothing, False)
            Else 'Working
                result = ICLADO.ExecScalar("SELECT EventFlowsheetPrintIncomplete FROM  TaskCodeOutlines WHERE TaskCodeID  = '" & DbStr(drTask("TaskCodeID")).Replace("'", "''") & "' AND NoteLineCodeID = '" & DbStr(drNoteLine("NoteLineCodeID")).Replace("'", "''") & "'", Nothing, False)
            End If
            If Not IsNothing(result) AndAlso Not IsDBNull(result) AndAlso CBool(result) = True Then
                ' The flowsheet is located by the "task" link type and the TaskID.
                flowsheetModel = EventFlowsheet.mdlEventFlowsheet.GetEventFlowsheet(Infant, "task", GenericADO.DbStr(drTask("TaskID")))
                If Not IsNothing(flowsheetModel) Then
                    mdlEventFlowsheetModels = New EventFlowsheet.FlowsheetEventModelManager(flowsheetModel)
                    dtEntryLines = mdlEventFlowsheetModels.GeneratePrintLines
                    If dtEntryLines.Rows.Count > 0 Then
                        ' Task output is indented one level deeper than procedure output: the
                        ' caption at 4 and the entries at 5.
                        Print_Line("Related flowsheet entries:", 4, LineTypeEnum.DataLine)
                        For Each drEntryLine As DataRow In dtEntryLines.Rows
                            If Not IsDBNull(drEntryLine("DataDateTime")) And GenericADO.DbStr(drEntryLine("DataDateTime")) <> "" Then
                                strLine = ToStrISODateTimeFmt(DbDateTime(drEntryLine("DataDateTime"))) & "    "
                            End If
                            If Not IsDBNull(drEntryLine("LineText")) And GenericADO.DbStr(drEntryLine("LineText")) <> "" Then
                                strLine = strLine & DbStr(drEntryLine("LineText"))
                            End If
                            If strLine.Length > 0 Then
                                Print_Line(strLine, 5, LineTypeEnum.DataLine)
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub
End Class

''' <summary>
''' AutoDual exposes the class's members to COM clients through a dual interface, so late-bound and
''' early-bound callers can both read the line data.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NoteLine
    ''' <summary>
    ''' The six fields are set only by the constructor and exposed through read-only properties, so
    ''' a NoteLine cannot change after it is created.
    ''' </summary>
    Private _linelevel As Integer
    Private _linetype As LineTypeEnum
    Private _lineText As String
    Private _order As Integer
    Public ReadOnly Property LineLevel() As Integer
        Get
            Return _linelevel
        End Get
    End Property

    ''' <summary>
    ''' Returns the enum's numeric value as Integer, which COM callers can read without knowing
    ''' LineTypeEnum.
    ''' </summary>
    Public ReadOnly Property LineType() As Integer
        Get
            Return _linetype
        End Get
    End Property

    Public ReadOnly Property LineText() As String
        Get
            Return _lineText
        End Get
    End Property

    Public ReadOnly Property Order() As Integer
        Get
            Return _order
        End Get
    End Property
    Private _parentID As Integer
    ''' <summary>
    ''' Together with ID and Order, ParentID lets a caller place this line under another line.
    ''' </summary>
    Public ReadOnly Property ParentID() As Integer
        Get
            Return _parentID
        End Get
    End Property
    Private _id As Integer
    Public ReadOnly Property ID() As Integer
        Get
            Return _id
        End Get
    End Property
    Public Sub New(ByVal id As Integer, ByVal parentId As Integer, ByVal order As Integer, ByVal lineLevel As Integer, ByVal lineType As LineTypeEnum, ByVal lineText As String)
        _id = id
        _parentID = parentId
        _order = order
        _linelevel = lineLevel
        _lineText = lineText
        _linetype = lineType
    End Sub

End Class
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FormatNotesWrap

    ''' <summary>
    ''' Creates a formatter for the infant held by modFormWrapper and the given note. Format_Note
    ''' must run before GetContent so the line array is filled.
    ''' </summary>
    Public Function GetNoteContent(ByVal PatientNoteID As Integer) As NoteLine()
        Try
            Dim obj As clsFormatNotes = New clsFormatNotes(FormWrapperOnly.modFormWrapper.GetInfant, PatientNoteID)
            obj.Format_Note()
            Return obj.GetContent
        Catch ex As Exception
            Dim gMsg As String = ""
            ' Any exception is shown through GenericErrorPrompt and the function then returns
            ' Nothing, so callers must check for a null result instead of catching an error.
            GenericErrorPrompt(ex, gMsg, True, False)
            Return Nothing
        End Try
    End Function
End Class
End Namespace
