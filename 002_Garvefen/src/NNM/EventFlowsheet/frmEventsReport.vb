' Builds a printable events report for one infant over a date and time window picked on the form.
' The Preview handler validates the pickers and clears this user's rows from the
' EventFlowsheetReportRecords staging table. It then runs three generators, one each for ordinary
' events, procedures and tasks. Each generator queries its flowsheets, expands every flowsheet
' into print lines through FlowsheetEventModelManager, and saves them through a shared adapter and
' table. A Crystal report is then previewed over those staged rows, and the rows are deleted
' afterwards. The adapter and table are created only in the Preview handler, so the generators
' must run after that step.
Imports System.Data.Common
Imports System.Text

Namespace NNM.EventFlowsheet
Public Class frmEventsReport
    Inherits frmNNMPtBase
    ''' <summary>
    ''' Created in CmdPreview_Click and used by all three generators to push newly added staging
    ''' rows to the database.
    ''' </summary>
    Private Property daEventFlowsheetReportRecords As DbDataAdapter = Nothing
    ''' <summary>
    ''' Filled from a query that selects TOP 1 rows with OrgID 'xxx', so the generators can build
    ''' rows against its schema. It is set to Nothing after each preview and rebuilt on the next
    ''' one.
    ''' </summary>
    Private Property dtEventFlowsheetReportRecords As DataTable = Nothing
    ''' <summary>
    ''' Set from the pickers on each preview and passed as arguments. The generators' parameters of
    ''' the same names shadow these fields inside their bodies.
    ''' </summary>
    Private DataStartDateTime, DataEndDateTime As DateTime
    Private Property Report As CrystalReport
    Public Sub New(Infant As NNMInfant)
        MyBase.new(Infant, "frmEventsReport")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmEventsReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults the window to the last day, from yesterday at the current time to now, using
        ' the same server clock that Validate_Inputs compares against.
        Me.dtStartDate.Value = ICLADO.SQLServerDateTime.AddDays(-1)
        Me.tmStartTime.Value = ICLADO.SQLServerDateTime()
        Me.dtEndDate.Value = ICLADO.SQLServerDateTime()
        Me.tmEndTime.Value = ICLADO.SQLServerDateTime()
    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order and stops at the first failure. On failure it shows a
    ''' message, focuses the offending control and returns False. For example, a start of today
    ''' 10:00 and an end of today 09:00, both already past, get through the future checks and fail
    ''' only the final ordering check.
    ''' </summary>
    Private Function Validate_Inputs() As Boolean

        If Me.dtStartDate.ValueIsDbNull Then
            MsgBox("Start date cannot be empty.", MsgBoxStyle.OkOnly, "Error Message")
            Me.dtStartDate.Focus()
            Return False
        End If

        If Me.tmStartTime.ValueIsDbNull Then
            MsgBox("Start time cannot be empty.", MsgBoxStyle.OkOnly, "Error Message")
            Me.tmStartTime.Focus()
            Return False
        End If

        ' The start value built from the date and time pickers is checked against the server
        ' clock, not the local one.
        If NDDateTime.DateAndTime(Me.dtStartDate.ValueAsDateTime, Me.tmStartTime.ValueAsDateTime) > ICLADO.SQLServerDateTime Then
            MsgBox("Start date/time cannot be in the future.", MsgBoxStyle.OkOnly, "Error Message")
            Me.dtStartDate.Focus()
            Return False
        End If

        If Me.dtEndDate.ValueIsDbNull Then
            MsgBox("End date cannot be empty.", MsgBoxStyle.OkOnly, "Error Message")
            Me.dtEndDate.Focus()
            Return False
        End If

        If Me.tmEndTime.ValueIsDbNull Then
            MsgBox("End time cannot be empty.", MsgBoxStyle.OkOnly, "Error Message")
            Me.tmEndTime.Focus()
            Return False
        End If

        If NDDateTime.DateAndTime(Me.dtEndDate.ValueAsDateTime, Me.tmEndTime.ValueAsDateTime) > ICLADO.SQLServerDateTime Then
            MsgBox("End date/time cannot be in the future.", MsgBoxStyle.OkOnly, "Error Message")
            Me.dtEndDate.Focus()
            Return False
        End If

        ' Only an end strictly earlier than the start is rejected, so a start equal to the end is
        ' accepted.
        If NDDateTime.DateAndTime(Me.dtEndDate.ValueAsDateTime, Me.tmEndTime.ValueAsDateTime) < NDDateTime.DateAndTime(Me.dtStartDate.ValueAsDateTime, Me.tmStartTime.ValueAsDateTime) Then
            MsgBox("End date/time cannot be earlier than the start date/time.", MsgBoxStyle.OkOnly, "Error Message")
            Me.dtEndDate.Focus()
            Return False
        End If

        '' Values are correct;

        Return True

    End Function

    ''' <summary>
    ''' Stages print lines for every flowsheet whose type is neither 'task' nor 'procedure'. The
    ''' join to EventFlowsheetCodes supplies CodeDescription as the event label.
    ''' </summary>
    Private Sub GenEventFlowsheetLines(DataStartDateTime As DateTime, DataEndDateTime As DateTime)

        Dim sql As New Text.StringBuilder
        sql.AppendLine(" SELECT * ")
        sql.AppendLine(" FROM EventFlowsheets ")
        sql.AppendLine(" LEFT JOIN EventFlowsheetCodes ON EventFlowsheets.EventType = EventFlowsheetCodes.EventType ")
        sql.AppendLine(" WHERE  OrgID = " + GenericADO.SQLStr(Infant.OrgID))
        sql.AppendLine("        AND PatientID = " + GenericADO.SQLInt(Infant.PatientID))
        sql.AppendLine("        AND EventFlowsheets.EventType not in ('task','procedure')")
        ' Both bounds are inclusive and compare StartDate + StartTime, so an event starting
        ' exactly at the window's end is included.
        sql.AppendLine("        AND (StartDate + StartTime >= " + GenericADO.SQLDateTime(DataStartDateTime, True) + " AND StartDate + StartTime <= " + GenericADO.SQLDateTime(DataEndDateTime, True) + ")")
        sql.AppendLine("        ORDER BY StartDate + StartTime ASC")

        Dim dtEventFlowsheets As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql.ToString, dtEventFlowsheets, Nothing)
        ' If the fill leaves no table, nothing is added and Update is not called for this
        ' category.
        If dtEventFlowsheets Is Nothing Then Exit Sub
 
        For Each drow As DataRow In dtEventFlowsheets.Rows
            ' Flowsheets whose model cannot be loaded, or that produce no print lines, add nothing
            ' to the report.
            Dim efld As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(GenericADO.DbInt(drow("EventFlowsheetID")), Infant)
            If efld Is Nothing Then Continue For
            Dim efld_manager As New FlowsheetEventModelManager(efld)
            Dim PrintDataView As DataTable = efld_manager.GeneratePrintLines()
            If PrintDataView Is Nothing Then Continue For
            If PrintDataView.Rows.Count > 0 Then
                For Each dvLine As DataRow In PrintDataView.Rows
                    ' Each print line gets its own staging row, and the owning event's header
                    ' fields are repeated on every line.
                    Dim dr As DataRow = dtEventFlowsheetReportRecords.NewRow()

                    '' Header info
                    dr("OrgID") = Infant.OrgID
                    dr("PatientID") = Infant.PatientID
                    ' Tagging rows with the current user's staff ID is what lets the Preview
                    ' handler's deletes touch only this user's staged rows.
                    dr("CreatedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID

                    dr("EventFlowsheetID") = GenericADO.DbInt(drow("EventFlowsheetID"))
                    dr("EventDescription") = GenericADO.DbStr(drow("CodeDescription"))
                    dr("EventStartDate") = GenericADO.DbDate(drow("StartDate"))
                    ' Keeps the first five characters of the time text, for example "14:30:00"
                    ' becomes "14:30". A StartTime string shorter than five characters makes
                    ' Substring throw.
                    dr("EventStartTime") = GenericADO.DbStr(drow("StartTime")).Substring(0, 5)

                    '' Line info
                    dr("DataDateTime") = GenericADO.DbDateTime(dvLine("DataDateTime"))
                    dr("LineText") = GenericADO.DbStr(dvLine("LineText"))

                    Me.dtEventFlowsheetReportRecords.Rows.Add(dr)

                Next
            End If
        Next

        ' Update writes the rows added since the last update. Each generator saves its own batch
        ' this way before the next generator runs.
        Me.daEventFlowsheetReportRecords.Update(Me.dtEventFlowsheetReportRecords)

    End Sub

    ''' <summary>
    ''' Stages print lines for 'procedure' flowsheets. LinkedID is joined to ListInfantProcedures to
    ''' take the procedure's Description as the event label.
    ''' </summary>
    Private Sub GenEventFlowsheetsForProcedures(DataStartDateTime As DateTime, DataEndDateTime As DateTime)

        Dim sql As New Text.StringBuilder
        sql.AppendLine(" SELECT * ")
        sql.AppendLine(" FROM  EventFlowsheets ")
        sql.AppendLine(" LEFT JOIN ListInfantProcedures ON ListInfantProcedures.InfantProcedureID = EventFlowsheets.LinkedID ")
        sql.AppendLine(" WHERE  EventFlowsheets.OrgID = " + GenericADO.SQLStr(Infant.OrgID))
        sql.AppendLine("        AND EventFlowsheets.PatientID = " + GenericADO.SQLInt(Infant.PatientID))
        sql.AppendLine("        AND EventFlowsheets.EventType = 'procedure'")
        ' Columns are qualified with EventFlowsheets here because the joined procedure table may
        ' share column names such as OrgID or StartDate.
        sql.AppendLine("        AND (EventFlowsheets.StartDate + EventFlowsheets.StartTime >= " + GenericADO.SQLDateTime(DataStartDateTime, True) + " AND EventFlowsheets.StartDate + EventFlowsheets.StartTime <= " + GenericADO.SQLDateTime(DataEndDateTime, True) + ")")
        sql.AppendLine("        ORDER BY EventFlowsheets.StartDate + EventFlowsheets.StartTime ASC")

        Dim dtEventFlowsheets As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql.ToString, dtEventFlowsheets, Nothing)
        If dtEventFlowsheets Is Nothing Then Exit Sub

        For Each drow As DataRow In dtEventFlowsheets.Rows
            Dim efld As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(GenericADO.DbInt(drow("EventFlowsheetID")), Infant)
            If efld Is Nothing Then Continue For
            Dim efld_manager As New FlowsheetEventModelManager(efld)
            Dim PrintDataView As DataTable = efld_manager.GeneratePrintLines()
            If PrintDataView Is Nothing Then Continue For
            If PrintDataView.Rows.Count > 0 Then
                For Each dvLine As DataRow In PrintDataView.Rows
                    Dim dr As DataRow = dtEventFlowsheetReportRecords.NewRow()

                    '' Header info
                    dr("OrgID") = Infant.OrgID
                    dr("PatientID") = Infant.PatientID
                    dr("CreatedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID

                    dr("EventFlowsheetID") = GenericADO.DbInt(drow("EventFlowsheetID"))

                    ' When no procedure matches the LEFT JOIN, or its description reads as empty,
                    ' the fixed label "Procedure" is used instead.
                    If GenericADO.DbStr(drow("Description")) = "" Then
                        dr("EventDescription") = "Procedure"
                    Else
                        dr("EventDescription") = GenericADO.DbStr(drow("Description"))
                    End If

                    dr("EventStartDate") = GenericADO.DbDate(drow("StartDate"))
                    dr("EventStartTime") = GenericADO.DbStr(drow("StartTime")).Substring(0, 5)

                    '' Line info
                    dr("DataDateTime") = GenericADO.DbDateTime(dvLine("DataDateTime"))
                    dr("LineText") = GenericADO.DbStr(dvLine("LineText"))

                    Me.dtEventFlowsheetReportRecords.Rows.Add(dr)

                Next
            End If
        Next

        Me.daEventFlowsheetReportRecords.Update(Me.dtEventFlowsheetReportRecords)

    End Sub

    ''' <summary>
    ''' Stages print lines for 'task' flowsheets. LinkedID is joined to Tasks for TaskDescription,
    ''' and otherwise the same steps as the other generators are followed.
    ''' </summary>
    Private Sub GenEventFlowsheetsForGenTasks(DataStartDateTime As DateTime, DataEndDateTime As DateTime)

        Dim sql As New Text.StringBuilder
        sql.AppendLine(" SELECT * ")
        sql.AppendLine(" FROM EventFlowsheets ")
        sql.AppendLine(" LEFT JOIN Tasks ON Tasks.TaskID = EventFlowsheets.LinkedID ")
        sql.AppendLine(" WHERE EventFlowsheets.OrgID = " + GenericADO.SQLStr(Infant.OrgID))
        sql.AppendLine("        AND EventFlowsheets.PatientID = " + GenericADO.SQLInt(Infant.PatientID))
        sql.AppendLine("        AND EventFlowsheets.EventType = 'task'")
        sql.AppendLine("        AND (EventFlowsheets.StartDate + EventFlowsheets.StartTime >= " + GenericADO.SQLDateTime(DataStartDateTime, True) + " AND EventFlowsheets.StartDate + EventFlowsheets.StartTime <= " + GenericADO.SQLDateTime(DataEndDateTime, True) + ")")
        sql.AppendLine("        ORDER BY EventFlowsheets.StartDate + EventFlowsheets.StartTime ASC")

        Dim dtEventFlowsheets As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql.ToString, dtEventFlowsheets, Nothing)
        If dtEventFlowsheets Is Nothing Then Exit Sub

        For Each drow As DataRow In dtEventFlowsheets.Rows
            Dim efld As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(GenericADO.DbInt(drow("EventFlowsheetID")), Infant)
            If efld Is Nothing Then Continue For
            Dim efld_manager As New FlowsheetEventModelManager(efld)
            Dim PrintDataView As DataTable = efld_manager.GeneratePrintLines()
            If PrintDataView Is Nothing Then Continue For
            If PrintDataView.Rows.Count > 0 Then
                For Each dvLine As DataRow In PrintDataView.Rows
                    Dim dr As DataRow = dtEventFlowsheetReportRecords.NewRow()

                    '' Header info
                    dr("OrgID") = Infant.OrgID
                    dr("PatientID") = Infant.PatientID
                    dr("CreatedByUserID") = NNMGlobals.CurrentUser.MedicalStaffID

                    dr("EventFlowsheetID") = GenericADO.DbInt(drow("EventFlowsheetID"))

                    ' An unmatched or empty task description falls back to the label "General
                    ' Task".
                    If GenericADO.DbStr(drow("TaskDescription")) = "" Then
                        dr("EventDescription") = "General Task"
                    Else
                        dr("EventDescription") = GenericADO.DbStr(drow("TaskDescription"))
                    End If

                    dr("EventStartDate") = GenericADO.DbDate(drow("StartDate"))
                    dr("EventStartTime") = GenericADO.DbStr(drow("StartTime")).Substring(0, 5)

                    '' Line info
                    dr("DataDateTime") = GenericADO.DbDateTime(dvLine("DataDateTime"))
                    dr("LineText") = GenericADO.DbStr(dvLine("LineText"))

                    Me.dtEventFlowsheetReportRecords.Rows.Add(dr)

                Next
            End If
        Next

        Me.daEventFlowsheetReportRecords.Update(Me.dtEventFlowsheetReportRecords)

    End Sub

    ''' <summary>
    ''' Runs the whole report cycle: validate, clear this user's staged rows, build the adapter,
    ''' stage the three categories, preview, then delete the staged rows again. Invalid input does
    ''' nothing beyond the validation message.
    ''' </summary>
    Private Sub CmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPreview.Click

        If Me.Validate_Inputs Then

            '' Clear table
            ICLADO.ExecScalar("Delete from EventFlowsheetReportRecords where CreatedByUserID = " + GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)

            '' Create DataAdapter and dtEventFlowsheetReportRecords Datatable
            ICLADO.CreateDaAndFillDs(Me.daEventFlowsheetReportRecords, "SELECT TOP 1 * FROM EventFlowsheetReportRecords WHERE OrgID='xxx'", GenericADO.DaCommands.dacNone, True, Me.dtEventFlowsheetReportRecords, Nothing, False)

            ' The window is rebuilt from the controls' text as "date time" and converted with
            ' DbDate. The same values bound both the SQL queries and the report's start and end
            ' formula fields.
            DataStartDateTime = GenericADO.DbDate(dtStartDate.Text + " " + tmStartTime.Text)
            DataEndDateTime = GenericADO.DbDate(dtEndDate.Text + " " + tmEndTime.Text)

            ' The three generators split the flowsheets by type ('task', 'procedure' and
            ' everything else), so each flowsheet in the window is staged by only one of them.
            GenEventFlowsheetLines(DataStartDateTime, DataEndDateTime)

            GenEventFlowsheetsForProcedures(DataStartDateTime, DataEndDateTime)

            GenEventFlowsheetsForGenTasks(DataStartDateTime, DataEndDateTime)

            Report = New CrystalReport
            ' The report file is loaded from the configured reports folder. If loading fails, any
            ' error message is shown and the preview is skipped, but the staged rows are still
            ' deleted below.
            If Not Report.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") + "\EventsReport.rpt") Then
                If Not Report.ErrorMsg Is Nothing Then
                    MsgBox(Report.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
                End If
            Else
                If Not Report Is Nothing Then

                    ' Passes the single-infant audit type and the staging table's name along with
                    ' the infant.
                    Report.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Infant, "EventFlowsheetReportRecords")

                    Report.SetFormulaField("ReportStartDateTime", DataStartDateTime)
                    Report.SetFormulaField("ReportEndDateTime", DataEndDateTime)
                    Report.SetCommonFormulaFields(Infant)
                    ' The medical record number is converted with CRFormulaStr before it is given
                    ' to the report formula.
                    Report.SetFormulaField("MRN", CrystalReport.CRFormulaStr(Infant.MedicalRecordNumber))

                    Report.ShowPrintPreview(Infant, True, True)

                End If
            End If

            '' Remove records from the temporary print table

            ICLADO.ExecScalar("Delete from EventFlowsheetReportRecords where CreatedByUserID = " + GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), Nothing, False)

            ' Drops the staging table so the next preview starts from a fresh schema-only table.
            Me.dtEventFlowsheetReportRecords = Nothing

        End If

    End Sub

    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        ' Closing through this button reports Cancel to whatever code opened the form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdHelp.Click
        ' Opens the help topic for this screen, with this form passed as the owner.
        NNMMisc.ShowNNMHelp(Me, "Event_Flowsheets_Report_Screen.htm")
    End Sub

End Class
End Namespace
