' Lists the event flowsheet entries for the infant's active admission in a grid and lets the user
' add, open or delete them. Fill_Grid queries the database into the shared table
' _dtEventFlowsheets and binds its default view to the grid. The New, Edit and Delete handlers
' load or create an entry, act on it (Edit shows it modally in frmEventFlowsheet), then call
' Fill_Grid so the grid matches the database again. Edit and Delete turn the grid's Bookmark back
' into a row of that same default view to find the EventFlowsheetID. Read-only users see Edit
' relabelled View, with New and Delete disabled.
Imports NHSDC
Imports NHSDC.DB
Imports System.Data
Imports System.Text

Namespace NNM.EventFlowsheet
Public Class frmEventFlowsheetLog

    ''' <summary>
    ''' Replaced on every Fill_Grid call; the Edit and Delete handlers index its DefaultView with
    ''' the grid's Bookmark.
    ''' </summary>
    Private _dtEventFlowsheets As DataTable

    Public Sub New(Infant As NNMInfant)
        MyBase.New(Infant, "frmEventFlowsheet")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmEventFlowsheetLog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Skipping this in design mode keeps the designer from opening a database connection.
        If Not Me.DesignMode Then
            Fill_Grid()
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                cmdEdit.Text = "View"
                cmdNew.Enabled = False
                cmdDelete.Enabled = False
            End If
        End If
    End Sub

    Private Sub Fill_Grid()
        ' Fails before the grid is unbound, so an unavailable connection leaves the old rows on
        ' screen.
        If Not ICLADO.EnsureCnOpen Then
            Throw New ExceptionDBUnavailable(ICLADO.GetConnection)
        End If

        ' Detaches the grid while CreateAndFillDt refills _dtEventFlowsheets; it is rebound to the
        ' new view at the end.
        grdEvents.SetDataBinding(Nothing, Nothing, True)

        Dim SB As New StringBuilder
        With SB
            .AppendLine(" SELECT EventFlowsheets.EventFlowsheetID, ")
            ' Date and time columns are added into one value, which the ORDER BY reuses to list
            ' the newest events first.
            .AppendLine("        EventFlowsheets.StartDate + EventFlowsheets.StartTime AS StartDateTime, ")
            .AppendLine("        EventFlowsheetCodes.CodeDescription, ")
            .AppendLine("        EventFlowsheets.EventType, ")
            .AppendLine("        EventFlowsheets.LinkedID, ")
            ' Each of the two LEFT JOINs below matches only for its own EventType ('procedure' or
            ' 'task'), so at most one supplies a description; any other case yields ''.
            .AppendLine("        IsNull(ListInfantProcedures.[Description], IsNull(Tasks.taskdescription, '')) AS [LinkedDescription] ")
            .AppendLine(" FROM   EventFlowsheets ")
            .AppendLine("        LEFT JOIN ListInfantProcedures ")
            .AppendLine("               ON EventFlowsheets.OrgID = ListInfantProcedures.OrgID ")
            .AppendLine("                  AND EventFlowsheets.PatientID = ListInfantProcedures.PatientID ")
            .AppendLine("                  AND EventFlowsheets.AdmitID = ListInfantProcedures.AdmitID ")
            .AppendLine("                  AND EventFlowsheets.EventType = 'procedure' ")
            .AppendLine("                  AND EventFlowsheets.LinkedID = ListInfantProcedures.InfantProcedureID ")
            .AppendLine("        LEFT JOIN Tasks ")
            .AppendLine("               ON EventFlowsheets.OrgID = Tasks.OrgID ")
            .AppendLine("                  AND EventFlowsheets.PatientID = Tasks.PatientID ")
            .AppendLine("                  AND EventFlowsheets.AdmitID = Tasks.AdmitID ")
            .AppendLine("                  AND EventFlowsheets.EventType = 'task' ")
            .AppendLine("                  AND EventFlowsheets.LinkedID = Tasks.TaskID ")
            .AppendLine("        LEFT JOIN EventFlowsheetCodes ")
            .AppendLine("               ON EventFlowsheets.EventType = EventFlowsheetCodes.EventType ")
            ' The infant's org, patient and active admission are formatted into the SQL text by
            ' the GenericADO helpers.
            .AppendLine(" WHERE  EventFlowsheets.OrgID = " & GenericADO.SQLStr(Infant.OrgID))
            .AppendLine("        AND EventFlowsheets.PatientID = " & GenericADO.SQLInt(Infant.PatientID))
            .AppendLine("        AND EventFlowsheets.AdmitID = " & GenericADO.SQLInt(Infant.ActiveAdmission.AdmitID))
            .AppendLine(" ORDER  BY EventFlowsheets.StartDate + EventFlowsheets.StartTime DESC ")
        End With

        ICLADO.CreateAndFillDt(SB.ToString, _dtEventFlowsheets, Nothing)

        ' An empty description with a non-empty LinkedID means the linked record no longer
        ' matched. For example, EventType 'Task' with LinkedID 42 and no Tasks row becomes
        ' "General Task was deleted."; other event types keep ''.
        For Each _Row As DataRow In _dtEventFlowsheets.Rows
            If GenericADO.DbStr(_Row("LinkedDescription")) = "" And GenericADO.DbStr(_Row("LinkedID")) <> "" Then
                Select Case GenericADO.DbStr(_Row("EventType")).ToLower
                    Case "procedure"
                        _Row("LinkedDescription") = "Procedure was deleted."
                    Case "task"
                        _Row("LinkedDescription") = "General Task was deleted."
                End Select
                ' Marks the substituted text as unchanged, so the row carries no pending edit.
                _Row.AcceptChanges()
            End If
        Next

        grdEvents.SetDataBinding(_dtEventFlowsheets.DefaultView, Nothing, True)
    End Sub


    Private Sub cmdClose_Click(sender As Object, e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Events_Flowsheets_List_Screen.htm")
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As System.EventArgs) Handles cmdNew.Click
        Dim EventFlowsheet As mdlEventFlowsheet = frmEventFlowsheetPicker.NewEventFlowsheet(Infant, Nothing, Nothing)

        If Not EventFlowsheet Is Nothing Then
            Using frm As New frmEventFlowsheet(EventFlowsheet)
                frm.ShowDialog()
            End Using
        End If
        ' Refreshes even when the picker returned Nothing.
        Fill_Grid()
    End Sub

    Private Sub cmdEdit_Click(sender As System.Object, e As System.EventArgs) Handles cmdEdit.Click, grdEvents.DoubleClick
        ' A negative Bookmark means no row is selected, so neither a click nor a double-click does
        ' anything.
        If grdEvents.Bookmark >= 0 Then
            ' The entry is reloaded by ID. Nothing means it was not found, which leads to the
            ' message below and a refresh.
            Dim EventFlowsheet As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(CInt(_dtEventFlowsheets.DefaultView(grdEvents.Bookmark).Row("EventFlowsheetID")), Infant)

            If Not EventFlowsheet Is Nothing Then
                Using frm As New frmEventFlowsheet(EventFlowsheet)
                    frm.ShowDialog()
                End Using
            Else
                modMsgBox.MsgBox("Could not find the Event Flowsheet selected.  Someone else has made changes to the information that you are viewing." + vbNewLine + "Clicking OK will refresh the screen with current data.", MsgBoxStyle.OkOnly, "Error Message")
            End If

            Fill_Grid()
        End If
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        If grdEvents.Bookmark >= 0 Then

            Dim EventFlowsheet As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(CInt(_dtEventFlowsheets.DefaultView(grdEvents.Bookmark).Row("EventFlowsheetID")), Infant)

            If Not EventFlowsheet Is Nothing Then
                ' Answering No leaves without refreshing the grid.
                If modMsgBox.MsgBox("Are you sure you want to delete this entry?", _
                                    MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.No Then Exit Sub
                ' Delete is attempted only after ValidateEntryForDelete passes. Either failure
                ' shows the entry's Err title and description.
                If EventFlowsheet.ValidateEntryForDelete Then
                    If EventFlowsheet.Delete = False Then
                        modMsgBox.MsgBox(EventFlowsheet.Err.Description, MsgBoxStyle.Critical, EventFlowsheet.Err.Title)
                    End If
                Else
                    modMsgBox.MsgBox(EventFlowsheet.Err.Description, MsgBoxStyle.Critical, EventFlowsheet.Err.Title)
                End If
            Else
                modMsgBox.MsgBox("Could not find the Event Flowsheet selected.  Someone else has made changes to the information that you are viewing." + vbNewLine + "Clicking OK will refresh the screen with current data.", MsgBoxStyle.OkOnly, "Error Message")
            End If
            ' Runs after a successful delete, a failure or a missing entry, so the grid always
            ' shows current rows.
            Fill_Grid()
        End If
    End Sub


End Class
End Namespace
