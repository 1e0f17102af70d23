' Drives the notes panel and the admission-dependent controls of the patient central screen. The
' working date and time choose the infant's active admission, and that admission decides which
' buttons, menus and user buttons are enabled and which notes are loaded. The notes grid is built
' from the "PatientNotes" flowsheet definition and bound to dtPatientNotes, which is filled from
' ListPatientNotes for the active admission and working date. Each note action goes through
' clsCreateNoteHelper and then reloads the list, and SetNoteButtons recomputes the note buttons
' from privileges, configuration and the selected note's status. Patient access is logged once per
' user, patient and server date.
Imports Garvefen.ControlLibrary
Imports Garvefen.SharedClasses.UserRoles
Imports Garvefen.Flowsheet

Namespace NNM
Partial Public Class FrmPatientCentral
    Inherits frmNNMPtBase
    Implements ISupportsClinicalDataMenu

    Private Sub SetupButtonsAndMenusBasedOnPatientInfo()
        ' Admit is switched on at the start so that both branches below begin with it available.
        cmdAdmit.Enabled = True

        'Admission activity must be tied to an admit date
        If Infant.ActiveAdmission Is Nothing Then
            ' With no active admission, DisableEverything runs first and only a few admission
            ' commands are switched back on afterwards.
            DisableEverything()
            cmdMotherPreg.Enabled = False
            cmdAdmit.Text = "Admit Patient"
            cmdAdmit.Enabled = True
            cmdReassign.Enabled = False
            cmdTransfer.Enabled = False
            cmdDischargePatient.Enabled = False
            cmdReverseDischarge.Enabled = True
        Else
            cmdAdmit.Text = "Maintain Admit"
            cmdReassign.Enabled = True
            If Infant.ActiveAdmission.IsDischarged Then
                cmdMotherPreg.Enabled = False
                cmdReassign.Text = "Assign. History"
                cmdDischargePatient.Enabled = True
                cmdDischargePatient.Text = "View Discharge"
                cmdTransfer.Enabled = False
                cmdReverseDischarge.Enabled = True
            Else
                cmdMotherPreg.Enabled = True
                cmdReassign.Text = "Reassign Patient"
                cmdDischargePatient.Enabled = True
                cmdDischargePatient.Text = "Discharge Patient"
                cmdTransfer.Enabled = True
                cmdReverseDischarge.Enabled = False
            End If
        End If

        If Infant.ActiveAdmission Is Nothing Then
            ' Top-level menus are disabled, but inside them only tagged items whose FormName is
            ' not frmNNMDemographicsOBHistory are turned off. Untagged items keep their current
            ' state, so demographics/OB history stays reachable through the menus re-enabled
            ' below.
            For Each menuitem As ToolStripMenuItem In mnuMainMenu.Items
                menuitem.Enabled = False
                For Each tsitem In menuitem.DropDownItems
                    If TypeOf tsitem Is ToolStripMenuItem Then
                        If CType(tsitem, ToolStripMenuItem).Tag IsNot Nothing Then
                            If CType(CType(tsitem, ToolStripMenuItem).Tag, ClinicalDataMenuTag).MenuItemModel.FieldStr("FormName") <> "frmNNMDemographicsOBHistory" Then
                                CType(tsitem, ToolStripMenuItem).Enabled = False
                            ElseIf CType(CType(tsitem, ToolStripMenuItem).Tag, ClinicalDataMenuTag).MenuItemModel.FieldStr("FormName") = "frmNNMDemographicsOBHistory" Then
                                CType(tsitem, ToolStripMenuItem).Enabled = True
                            End If
                        End If
                    End If
                Next
            Next
            mnuAllClinicalData.Enabled = True
            mnuHelp.Enabled = True
            ' Every entry under Help must be a ToolStripMenuItem, because this cast is not
            ' type-checked.
            For Each tsitem In mnuHelp.DropDownItems
                CType(tsitem, ToolStripMenuItem).Enabled = True
            Next
            mnuView.Enabled = True
            mnuServiceStays.Enabled = True
        Else
            ' With an admission, every top-level menu and every ToolStripMenuItem beneath it is
            ' enabled, whatever its tag.
            For Each menuitem As ToolStripMenuItem In mnuMainMenu.Items
                menuitem.Enabled = True
                For Each tsitem In menuitem.DropDownItems
                    If TypeOf tsitem Is ToolStripMenuItem Then
                        CType(tsitem, ToolStripMenuItem).Enabled = True
                    End If
                Next
            Next
        End If

        If Infant.ActiveAdmission Is Nothing Then
            ' User buttons are looked up by name across all nested containers. If one is missing,
            ' a message is shown and the loop returns, so buttons with higher numbers are left as
            ' they were.
            For i = 1 To NUM_USER_DEFINED_BUTTONS_AVAILABLE_PATIENT_CENTRAL_SCREEN
                Dim foundControls() As Control = Me.Controls.Find("cmdUserButton" & i, True)
                If foundControls.Length = 0 Then
                    MsgBox("Could not set up user buttons because button #" & i & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", MsgBoxStyle.OkOnly, "Error")
                    Return
                End If
                ' Buttons without a tag keep their state; tagged buttons are enabled only when
                ' they open frmNNMDemographicsOBHistory.
                If CType(foundControls(0), Button).Tag IsNot Nothing Then
                    If CType(CType(foundControls(0), Button).Tag, ClinicalDataMenuTag).MenuItemModel.FieldStr("FormName") <> "frmNNMDemographicsOBHistory" Then
                        foundControls(0).Enabled = False
                    ElseIf CType(CType(foundControls(0), Button).Tag, ClinicalDataMenuTag).MenuItemModel.FieldStr("FormName") = "frmNNMDemographicsOBHistory" Then
                        foundControls(0).Enabled = True
                    End If
                End If
            Next
        Else
            For i = 1 To NUM_USER_DEFINED_BUTTONS_AVAILABLE_PATIENT_CENTRAL_SCREEN
                Dim foundControls() As Control = Me.Controls.Find("cmdUserButton" & i, True)
                If foundControls.Length = 0 Then
                    MsgBox("Could not set up user buttons because button #" & i & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", MsgBoxStyle.OkOnly, "Error")
                    Return
                End If
                foundControls(0).Enabled = True
            Next
        End If
    End Sub

    Private Sub SetLabelsAndMenusBasedOnConfiguration()
        ' Builds the department caption from configuration. For example, with DeptLabel "Unit",
        ' Location1Label "Bed" and an empty Location2Label, the text becomes "Unit/Bed:".
        lblCurrentDeptLbl.Text = NNMConfigItem("DeptLabel")

        Dim location1Label = NNMConfigItem("Location1Label").Trim
        Dim location2Label = NNMConfigItem("Location2Label").Trim

        If location1Label <> "" Then
            lblCurrentDeptLbl.Text += "/" & location1Label
        End If
        If location2Label <> "" Then
            lblCurrentDeptLbl.Text += "/" & location2Label
        End If
        lblCurrentDeptLbl.Text += ":"
        lblBandLabelLabel.Text = NNMConfigItem("BandNumberLabel") & ":"
        lblAlternateIDLabel.Text = NNMConfigItem("AlternateIDLabel") & ":"
        lblDeptStartDeptLabel.Text = NNMConfigItem("DeptLabel") & " Start:"
        lblDeptEndDeptLabel.Text = NNMConfigItem("DeptLabel") & " End:"

        ' The interface menu is shown only when both configuration flags convert to True.
        If CBool(NNMConfigItem("GarvefenMDM")) AndAlso CBool(NNMConfigItem("UseGarvefenInterface")) Then
            mnuInterface.Visible = True
        Else
            mnuInterface.Visible = False
        End If

        mnuServiceStays.Text = "Service/" & NNMConfigItem("DeptLabel") & " Stays"
    End Sub

    Private Sub LogPatientAccess()
        Dim da As System.Data.Common.DbDataAdapter = Nothing
        Dim dt As DataTable = Nothing
        ' Uses the database server's clock, not the workstation's, so the logged date matches the
        ' date stored alongside other server-side records.
        Dim sqlnow As DateTime = SQLServerDateTime()
        Dim sql As String = "select * from PatientAccessLog where " _
                                 & " orgid = " & SQLStr(Infant.OrgID) _
                                 & " and PatientID = " & SQLInt(Infant.PatientID) _
                                 & " and AccessDate = " & SQLDate(sqlnow.Date, True) _
                                 & " and AccessUserID = " & SQLStr(CurrentUser.MedicalStaffID)
        ' The adapter is created with all commands so that the single Update call below can either
        ' insert a new row or update an existing one.
        CreateDaAndFillDs(da, sql, DaCommands.dacAll, True, dt)
        ' Each org, patient, server date and user should have at most one log row. Finding two or
        ' more stops the screen with an exception instead of choosing one.
        If dt.Rows.Count > 1 Then
            Throw New NotSupportedException("There is more than one Patient Access Log Entry for this User+Patient " _
                & "(" & CurrentUser.MedicalStaffID & "." & Infant.PatientID & "." & sqlnow.Date.ToStrISODateFmt & ").  " _
                & " This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        ElseIf dt.Rows.Count = 0 Then
            ' The first access of the day inserts a row. Later accesses on the same day only
            ' overwrite LastAccessTimeForDate with the current server time.
            Dim dr As DataRow = dt.NewRow
            dr("OrgID") = Infant.OrgID
            dr("PatientID") = Infant.PatientID
            dr("AccessDate") = sqlnow.Date
            dr("AccessUserID") = CurrentUser.MedicalStaffID
            dr("LastAccessTimeForDate") = sqlnow.ToStrISOTimeWSecondsFmt
            dt.Rows.Add(dr)
        Else
            dt.Rows(0)("LastAccessTimeForDate") = sqlnow.ToStrISOTimeWSecondsFmt
        End If
        da.Update(dt)
    End Sub

    Private Sub SetWorkingTimeBasedOnDate()
        Dim sqlnow As DateTime = SQLServerDateTime()
        ' On the current server date the working time is "now". On any other date it is 23:59, so
        ' the working date-time falls at the end of the chosen day.
        If dtDate.ValueAsDateTime.Date = sqlnow.Date Then
            tmTime.Value = sqlnow.TimeOfDay
        Else
            tmTime.Value = "23:59"
        End If
    End Sub

    Private Function EnsureTodayADFDExists() As mdlAdmissionDataForDate
        ' Fetches the admission data-for-date record for the working date from the active
        ' admission, creating it if it does not exist yet.
        Dim admissionDataForDate As New mstAdmissionDataForDate(Infant.ActiveAdmission)
        Return admissionDataForDate.GetOrCreateForDate(WorkingDateTime.Date)
    End Function

    Private Function SetActiveAdmissionFromWorkingDateTime() As Boolean
        Dim bReturnSuccess As Boolean
        Dim err As ErrBase
        Try
            ' With no admissions at all, the method returns False and never prompts the user.
            If Infant.Admissions.Count = 0 Then
                bReturnSuccess = False
                Exit Try
            Else
                ' Cached admissions are cleared so that AdmissionAsOf works from freshly loaded
                ' data for the current working date-time.
                Infant.ClearAdmissions()

                Dim newAdminVersion = Infant.AdmissionAsOf(WorkingDateTime)
                ' For a readmit, a working time that falls outside any stay returns False without
                ' asking the user.
                If newAdminVersion Is Nothing AndAlso IsReadmit = True Then
                    bReturnSuccess = False
                    Exit Try
                End If
                If newAdminVersion Is Nothing Then
                    Dim response As MsgBoxResult = MsgBox("This infant was not on service on your working date and time of " & WorkingDateTime.ToStrISODateTimeFmt & ". " & vbCrLf _
                               & vbCrLf & "Press Yes to continue with this working date, or Press No to select a service stay.", MsgBoxStyle.YesNo, "")
                    ' Answering No opens the service stay list. Answering Yes keeps the working
                    ' date, returns False and does not assign an active admission here.
                    If response = MsgBoxResult.No Then
                        Using frmSelect As New frmInfantDepartmentStaysView(Infant)
                            frmSelect.ShowDialog()
                            ' A NewDateTime equal to Nothing (DateTime.MinValue) means no stay was
                            ' picked. Otherwise the date and time pickers are moved to the picked
                            ' moment and the admission is looked up again for that moment.
                            If frmSelect.NewDateTime <> Nothing Then
                                'we have a date selection 
                                dtDate.Value = frmSelect.NewDateTime.Date
                                tmTime.Value = frmSelect.NewDateTime.TimeOfDay
                                newAdminVersion = Infant.AdmissionAsOf(WorkingDateTime)
                                Infant.ActiveAdmission = newAdminVersion
                                bReturnSuccess = True
                                Exit Try
                            Else
                                bReturnSuccess = False
                                Exit Try 'Cancel button clicked
                            End If
                        End Using
                    Else
                        bReturnSuccess = False
                    End If
                Else
                    Infant.ActiveAdmission = newAdminVersion
                    bReturnSuccess = True
                    Exit Try
                End If
            End If
        Finally
            ' Runs on every exit from the Try block, including each Exit Try. Whatever admission
            ' is active gets its per-date data entries maintained. On failure, the screen closes
            ' after the message, but the success flag is still returned.
            If Infant.ActiveAdmission IsNot Nothing Then
                If Not Infant.ActiveAdmission.MaintainAdmissionDataEntries(err) Then
                    Dim msg = "There was a problem while " & vbCrLf _
                        & "Maintaining Admission Data for Dates: " & vbCrLf _
                        & vbCrLf _
                        & err.Description & vbCrLf & vbCrLf _
                        & "Clicking OK will close this screen."
                    Dim title As String = "Critical Error AdmissionDataForDate - "
                    title += err.Title
                    MsgBox(msg, MsgBoxStyle.Critical, title)
                    Me.Close()
                End If
            End If
        End Try
        Return bReturnSuccess
    End Function

    ''' <summary>
    ''' Builds the grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BuildGrid(ByVal refreshData As Boolean)

        ' On a resize (after the form has loaded) the panel is emptied first. The definition's
        ' grid is then cleared and read back, and the grid returned by that read is the one
        ' configured below.
        Dim grid As FlowsheetGrid = gdPatientNotes.Grid
        Dim holderPanel As Panel = grpPatientNotes

        If FormLoadComplete Then
            holderPanel.Controls.Clear() 'this is our resize scenario
        End If
        gdPatientNotes.Grid = Nothing
        grid = gdPatientNotes.Grid
        ' The grid is added to the panel, and later filled, only when refreshData is True.
        ' InitGrid calls this with False, so the initial build only configures the grid.
        If refreshData Then holderPanel.Controls.Add(grid)

        grid.MaxWidth = holderPanel.Width
        grid.MaxHeight = holderPanel.Height
        grid.Top = 0
        ' Limits the grid to the working day, from 00:00 through 23:59, because the end is the
        ' next midnight minus one minute.
        grid.SetupGridFromNonFlowsheetForm(Infant, WorkingDateTime.Date, WorkingDateTime.Date.AddDays(1).AddMinutes(-1), Nothing, Nothing)
        AddHandler grid.DoubleClick, AddressOf NotesGrid_DoubleClick
        ' RowColChange and FetchCellStyle handlers are removed before being added, so repeated
        ' builds on the same grid do not attach them twice.
        RemoveHandler grid.RowColChange, AddressOf NotesGrid_RowColChange
        AddHandler grid.RowColChange, AddressOf NotesGrid_RowColChange
        RemoveHandler grid.FetchCellStyle, AddressOf NotesGrid_FetchCellStyle
        AddHandler grid.FetchCellStyle, AddressOf NotesGrid_FetchCellStyle
        If refreshData Then RefreshNoteList()
        ' Centres the grid in the panel. For example, a 1000-pixel panel and an 800-pixel grid
        ' give Left = 100.
        grid.Left = CInt((holderPanel.Width - grid.Width) / 2)
        grid.CaptionStyle.Font = New Font(grid.CaptionStyle.Font.FontFamily, 11, FontStyle.Bold)
        grid.Caption = "Notes for " & Infant.FullName _
                               & " on " & WorkingDateTime.Date.ToStrISODateFmt

        grid.DisableGraphing = True
        grid.ExtendRightColumn = False
        grid.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        grid.HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.Automatic
        grid.Splits(0).HScrollBar.Style = C1.Win.C1TrueDBGrid.ScrollBarStyleEnum.Automatic

        grid.HasBeenBuiltAndAddedToForm = True
    End Sub

    ''' <summary>
    ''' ReinitializePatient reloads the patient and reinitializes the Admissions.  Called after an administrative action.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReinitializePatient()
        ' Loads a fresh NNMInfant for the configured site org and the current patient ID. The new
        ' infant is installed before admissions are rebuilt, so the admission lookup runs against
        ' the reloaded record.
        Dim oPtDataNow As NNMInfant
        oPtDataNow = New NNMInfant(NNMConfigItem("SiteOrgID"), Infant.PatientID, "frminitialentry.load_patient_info")
        ResetInfant(oPtDataNow)
        ReinitializeAdmissions()
    End Sub

    ''' <summary>
    ''' ReinitializeAdmissions reinitializes the Admissions.  Called after an administrative action.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReinitializeAdmissions()
        ' Clearing first makes SetActiveAdmissionFromWorkingDateTime work from reloaded admission
        ' data. Its prompts and its form-closing behaviour apply here too.
        Infant.ClearAdmissions()
        SetActiveAdmissionFromWorkingDateTime()
    End Sub

    Private Sub InitGrid()
        ' Takes the shared "PatientNotes" definition and builds its grid without data. The first
        ' data load happens in a later BuildGrid(True) or RefreshNoteList call.
        gdPatientNotes = FlowsheetGridDefinitions.gridDefinitions("PatientNotes")
        gdPatientNotes.Grid = Nothing
        gdPatientNotes.SupportsSummaryView = False
        BuildGrid(False)
    End Sub


    Private Sub NotesGrid_DoubleClick(sender As System.Object, e As System.EventArgs)
        ' A double-click edits the note when editing is allowed and otherwise opens it for
        ' viewing. The view path still checks that the selected row is within range.
        If cmdEditNote.Enabled = True Then
            cmdEditNote_Click(sender, e)
        Else
            cmdViewNote_Click(sender, e)
        End If
    End Sub

    Private Sub NotesGrid_FetchCellStyle(sender As System.Object, e As C1.Win.C1TrueDBGrid.FetchCellStyleEventArgs)
        Dim grid = CType(sender, FlowsheetGrid)
        Dim colDef As Flowsheet.mdlGridColumnDefinition = e.Column.Definition
        ' Column names are compared in lower case, so the match does not depend on how the
        ' definition capitalises them.
        Select Case colDef.DBColumnname.ToLower
            Case "revision"
                ' The Revision cell is tinted when the row is flagged Revised. This only runs for
                ' columns whose FetchStyle was switched on in RefreshNoteList.
                If DbBool(grid.Data(e.Row)("Revised")) Then
                    e.CellStyle.BackColor = GRID_REVISED_COLOR
                End If
            Case "signedby", "signeddatetime"
                ' A non-empty VoidUserID marks the note as voided: its signer and signed-time
                ' cells turn red and italic.
                If DbStr(grid.Data(e.Row)("voiduserid")).Length > 0 Then
                    e.CellStyle.BackColor = Color.Red
                    e.CellStyle.Font = New Font(e.CellStyle.Font, FontStyle.Italic)
                End If
        End Select
    End Sub

    Private Sub RefreshNoteList()
        ' The table is reloaded and rebound before any styling or row selection, because those
        ' steps read the newly bound data.
        RefreshNoteTable()
        gdPatientNotes.Grid.Data = dtPatientNotes.DefaultView
        gdPatientNotes.Grid.RebindGrid()
        gdPatientNotes.Grid.RedrawGrid()
        gdPatientNotes.Grid.WrapRowsBasedOnSplit(0)
        ' Turning on FetchStyle for every display column is what makes NotesGrid_FetchCellStyle
        ' fire for each cell.
        For Each c As C1.Win.C1TrueDBGrid.C1DisplayColumn In gdPatientNotes.Grid.Splits(0).DisplayColumns
            c.FetchStyle = True
        Next
        gdPatientNotes.Grid.CaptionStyle.Font = New Font(gdPatientNotes.Grid.CaptionStyle.Font.FontFamily, 11, FontStyle.Bold)
        If gdPatientNotes.Grid.Data IsNot Nothing Then
            If gdPatientNotes.Grid.Data.Count > 0 Then
                ' Selects the first note when one exists, so SetNoteButtons below evaluates a real
                ' row.
                gdPatientNotes.Grid.Row = 0
            End If
        End If
        SetNoteButtons()
    End Sub

    Private Sub RefreshNoteTable()
        ' A new table is created on every refresh, so dtPatientNotes always matches the latest
        ' query.
        dtPatientNotes = New DataTable

        Dim sql As String
        If Infant.ActiveAdmission Is Nothing Then
            ' With no active admission, this query returns at most one row from the same view,
            ' with the same columns as the admitted case.
            sql = "SELECT TOP 1 *, SignedDate + SignedTime As SignedDateTime from ListPatientNotes WHERE OrgID = 'xxx'"
        Else
            sql = "SELECT *, SignedDate + SignedTime As SignedDateTime from ListPatientNotes " _
            & " WHERE OrgID = " & SQLStr(Infant.OrgID) _
            & " AND PatientID = " & SQLInt(Infant.PatientID) _
            & " AND AdmitID = " & SQLInt(Infant.ActiveAdmission.AdmitID) _
            & " AND NoteDate = " & SQLDate(WorkingDateTime.Date, True)
            ' When revisions are hidden, revised rows are dropped, voided rows are dropped too
            ' unless ShowVoidedNotes is set, and rows are sorted by time. When revisions are
            ' shown, neither filter applies and rows are grouped by DailyID, then Revision.
            If ShowRevisedNotes = False Then
                sql += " AND Revised = 0 "
                If ShowVoidedNotes = False Then
                    sql += " AND VoidUserID IS NULL"
                End If
                sql += " ORDER BY NoteTime, DailyID ASC"
            Else
                sql += " ORDER BY DailyID ASC, Revision ASC"
            End If
        End If

        CreateAndFillDt(sql, dtPatientNotes)
    End Sub

    Private Sub cmdNewNote_Click(sender As Object, e As EventArgs) Handles cmdNewNote.Click
        ' The helper is given the working date-time, and the whole screen is refreshed afterwards
        ' rather than just the note list.
        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        nh.CreateNewNote("", 0)
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub EditNote()
        ' Grid.Row is used directly as an index into dtPatientNotes.Rows, so out-of-range rows,
        ' including an empty grid, are ignored.
        If gdPatientNotes.Grid.Row < 0 _
            OrElse gdPatientNotes.Grid.Row >= dtPatientNotes.Rows.Count Then
            Exit Sub
        End If

        Dim PatientNoteID As Integer = DbInt(dtPatientNotes.Rows(gdPatientNotes.Grid.Row)("PatientNoteID"))

        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        ' Opens the note through the helper with its second argument False. The view button uses
        ' the same call with True.
        nh.EditNote(PatientNoteID, False)
    End Sub

    Private Sub cmdEditNote_Click(sender As Object, e As EventArgs) Handles cmdEditNote.Click
        EditNote()
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub cmdDeleteNote_Click(sender As Object, e As EventArgs) Handles cmdDeleteNote.Click
        If gdPatientNotes.Grid.Row < 0 _
            OrElse gdPatientNotes.Grid.Row >= dtPatientNotes.Rows.Count Then
            Exit Sub
        End If

        Dim dr = dtPatientNotes.Rows(gdPatientNotes.Grid.Row)
        Dim PatientNoteID As Integer = DbInt(dr("PatientNoteID"))
        ' DailyID and Revision are passed along with the note ID, so the helper receives the exact
        ' revision that is selected.
        Dim dailyID As Integer = DbInt(dr("DailyID"))
        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        Dim rev As Integer = DbInt(dr("Revision"))
        nh.DeleteNote(PatientNoteID, dailyID, rev)
        RefreshNoteList()
    End Sub

    Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
        If gdPatientNotes.Grid.Row < 0 _
            OrElse gdPatientNotes.Grid.Row >= dtPatientNotes.Rows.Count Then
            Exit Sub
        End If

        Dim PatientNoteID As Integer = DbInt(dtPatientNotes.Rows(gdPatientNotes.Grid.Row)("PatientNoteID"))
        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        ' Only administrators reach this, because SetNoteButtons disables Reset for other roles.
        nh.ResetEditStatus(PatientNoteID)
        RefreshNoteList()
    End Sub

    Private Sub cmdCopyNote_Click(sender As Object, e As EventArgs) Handles cmdCopyNote.Click

        Dim dr = dtPatientNotes.Rows(gdPatientNotes.Grid.Row)
        Dim PatientNoteID As Integer = DbInt(dr("PatientNoteID"))
        Dim ProcedureID As Integer = DbInt(dr("InfantProcedureID"))
        Dim NoteTypeID As String = DbStr(dr("NoteTypeID"))

        Dim noteDateTime As DateTime = Nothing

        ' The copy helper is given the server's current time, not the working date-time. CopyNote
        ' fills noteDateTime, and a result above zero means a copy was made.
        Dim nh As New clsCreateNoteHelper(Infant, SQLServerDateTime())
        If nh.CopyNote(PatientNoteID, ProcedureID, NoteTypeID, noteDateTime) > 0 Then
            'The copy was successful
            dtDate.Value = noteDateTime.Date
            tmTime.Value = noteDateTime.TimeOfDay
            MsgBox("Note copy complete.  Your working date has been changed to the date you selected on the new note.", MsgBoxStyle.OkOnly, "Status Message")
            cmdRefresh_Click(sender, e)
        Else
            RefreshNoteList()
        End If

    End Sub

    Private Sub cmdViewNote_Click(sender As Object, e As EventArgs) Handles cmdViewNote.Click
        If gdPatientNotes.Grid.Row < 0 _
            OrElse gdPatientNotes.Grid.Row >= dtPatientNotes.Rows.Count Then
            Exit Sub
        End If

        Dim PatientNoteID As Integer = DbInt(dtPatientNotes.Rows(gdPatientNotes.Grid.Row)("PatientNoteID"))
        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        nh.EditNote(PatientNoteID, True)
        cmdRefresh_Click(sender, e)
    End Sub

    Private Sub NotesGrid_RowColChange(sender As System.Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        SetNoteButtons()
    End Sub

    Private Sub SetNoteButtons()
        ' Every button starts enabled. Each rule below can only disable it, so the order of the
        ' rules does not change the final state.
        cmdNewNote.Enabled = True
        cmdEditNote.Enabled = True
        cmdViewNote.Enabled = True
        If CBool(NNMConfigItem("AllowNoteCopy")) Then
            cmdCopyNote.Enabled = True
        Else
            cmdCopyNote.Enabled = False
        End If
        cmdDeleteNote.Enabled = True
        cmdReviseNote.Enabled = True
        cmdReset.Enabled = True

        ' Relies on the ordering of the security levels: NoAccess hides viewing, and anything
        ' below FullAccess blocks every change.
        Dim sec As UserRoles.NNMPrivilegeSecuirtyLevel = NNMPrivileges.GetNNMPrivilegeLevel("PatientNotes")
        If sec = UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then cmdViewNote.Enabled = False
        If sec < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdNewNote.Enabled = False
            cmdEditNote.Enabled = False
            cmdCopyNote.Enabled = False
            cmdDeleteNote.Enabled = False
            cmdReviseNote.Enabled = False
        End If
        If CurrentUser.IsAdministratorRole = False Then cmdReset.Enabled = False

        ' Without an active admission, every note button is disabled and status checks are
        ' skipped.
        If Infant.ActiveAdmission Is Nothing Then
            'some configurations (ex: base 1) will not have any notes for a nonadmit
            'but just in case
            cmdNewNote.Enabled = False
            cmdEditNote.Enabled = False
            cmdViewNote.Enabled = False
            cmdCopyNote.Enabled = False
            cmdDeleteNote.Enabled = False
            cmdReviseNote.Enabled = False
            cmdReset.Enabled = False

            Exit Sub
        End If

        'If the table is empty(no notes), set it up properly
        Dim bEdit As Boolean
        Dim bSign As Boolean
        Dim bSigned As Boolean
        If dtPatientNotes.Rows.Count = 0 Then
            bEdit = False
            bSign = False
            bSigned = False
        Else
            ' CheckNoteStatus fills bSigned, bEdit and bSign for the selected row. An empty table
            ' leaves all three False.
            Dim nh As New clsCreateNoteHelper(Infant, Now)
            nh.CheckNoteStatus(dtPatientNotes.Rows(gdPatientNotes.Grid.Row), bSigned, bEdit, bSign)
        End If
        If dtPatientNotes.Rows.Count = 0 Then
            cmdViewNote.Enabled = False
            cmdCopyNote.Enabled = False
        End If
        If bEdit = False Then
            cmdEditNote.Enabled = False
            cmdDeleteNote.Enabled = False
        End If
        ' Signed notes cannot be edited or deleted. Unsigned notes show Delete and hide Revise.
        ' For signed notes, Delete's visibility is not changed here.
        If bSigned = True Then
            cmdDeleteNote.Enabled = False
            cmdEditNote.Enabled = False
        Else
            cmdDeleteNote.Visible = True
            cmdReviseNote.Visible = False
        End If
        If bSign = False Then
            cmdReviseNote.Enabled = False
            cmdCopyNote.Enabled = False
        End If

        ' For example, a signed note with corrections allowed and full access shows "Revise Note".
        ' It is enabled only when bSign is True, while Edit and Delete stay disabled.
        If bSigned Then
            If CBool(NNMConfigItem("allowcorrectionstosignednotes")) Then
                cmdReviseNote.Visible = True
                cmdReviseNote.Text = "Revise Note"
            Else
                cmdReviseNote.Visible = True
                cmdReviseNote.Text = "Void Note"
            End If
        End If

    End Sub


    Private Sub cmdShowRevision_Click(sender As Object, e As EventArgs) Handles cmdShowRevision.Click
        ' Toggles on the button's current text. The configuration decides which filter flag is
        ' switched. For example, with corrections allowed, "Show Revisions" becomes "Hide
        ' Revisions" and ShowRevisedNotes becomes True.
        If cmdShowRevision.Text.ToLower.StartsWith("show") Then
            If CBool(NNMConfigItem("allowcorrectionstosignednotes")) Then
                cmdShowRevision.Text = "Hide Revisions"
                ShowRevisedNotes = True
            Else
                cmdShowRevision.Text = "Hide Voided"
                ' ShowVoidedNotes only matters while ShowRevisedNotes is False, because
                ' RefreshNoteTable checks it only inside that branch.
                ShowVoidedNotes = True
            End If
        Else
            If CBool(NNMConfigItem("allowcorrectionstosignednotes")) Then
                cmdShowRevision.Text = "Show Revisions"
                ShowRevisedNotes = False
            Else
                cmdShowRevision.Text = "Show Voided"
                ShowVoidedNotes = False
            End If
        End If
        RefreshNoteList()
    End Sub

    Private Sub cmdReviseNote_Click(sender As Object, e As EventArgs) Handles cmdReviseNote.Click
        Dim PatientNoteID As Integer = DbInt(dtPatientNotes.Rows(gdPatientNotes.Grid.Row)("PatientNoteID"))
        Dim nh As New clsCreateNoteHelper(Infant, WorkingDateTime)
        ' Uses the same configuration flag as SetNoteButtons, so the action taken matches the
        ' caption shown: revising when corrections are allowed, voiding otherwise.
        If CBool(NNMConfigItem("allowcorrectionstosignednotes")) Then
            nh.ReviseNote(PatientNoteID)
        Else
            nh.VoidNote(PatientNoteID)
        End If

        cmdRefresh_Click(sender, e)
    End Sub


End Class
End Namespace
