' Shows one flowsheet day of respiratory and O2 therapy entries for an infant in a grid, and lets
' the user add, revise, save or cancel entries. The day window runs from a configured start time
' on the picked date to one minute before the same time on the next day. The SQL timeframe built
' from that window feeds the grid's model set and the O2 details dialog. The form's DEMode and the
' grid's DEMode move together: New and Revise put both into NewEntryMode, and Save or Cancel
' return both to DisplayMode. Closing, day navigation, the revisions toggle and date changes are
' refused while an entry is open. Date changes are validated in the picker's ValueChanged handler,
' which then rebuilds the grid through InitializeRT.
Imports System.ComponentModel
Imports C1.Win.C1Ribbon
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.Flowsheet
Imports Garvefen.Flowsheet.FlowsheetFunctions
Imports Garvefen.Flowsheet.modFlowsheetEnums
Imports Garvefen.NNM
Imports Garvefen.Flowsheet.modFlowsheetEnums.FlowsheetRevisionLimitStrategy
Imports Garvefen.Flowsheet.modFlowsheetEnums.GridColumnType
Imports Garvefen.Flowsheet.modFlowsheetEnums.GridSpecialColumnType
Imports Garvefen.Flowsheet.NrsNursingCares
Imports Garvefen.Flowsheet.NrsO2.modNrsO2TherapyFunctions
Imports Garvefen.NNM.modNNMForms.FormModeEnum

Namespace Flowsheet
Public Class frmRespiratoryTherapy
    Inherits Garvefen.NNM.frmNNMPtBase
    ''' <summary>
    ''' Looked up under the key "RespiratoryTherapy" on load. Its Grid holds the model set that
    ''' every handler below reads and changes.
    ''' </summary>
    Private gdRespiratoryTherapy As mdlGridDefinition = Nothing
    Private dtRespiratoryTherapy As New DataTable
    ''' <summary>
    ''' The Date part becomes the date of new entries, and the whole value is passed to
    ''' ShowO2Details. It is set in the constructor and reset on each accepted date change to the
    ''' picked date plus the start time.
    ''' </summary>
    Private currentWorkingDateTime As DateTime
    Private _deMode As FormModeEnum
    ''' <summary>
    ''' Besides storing the mode, the setter enables the zoom bar only in DisplayMode, so switching
    ''' modes also switches zoom availability.
    ''' </summary>
    Private Property DEMode() As FormModeEnum
        Get
            Return _deMode
        End Get
        Set(value As FormModeEnum)
            'Allow zooming only in display mode
            If value = DisplayMode Then
                zoomBar.Enabled = True
            Else
                zoomBar.Enabled = False
            End If
            _deMode = value
        End Set
    End Property
    ''' <summary>
    ''' DateTime.MinValue marks "not read yet". The config value is read on first access and then
    ''' cached for the life of the form. Callers use only its TimeOfDay, apart from the comparison
    ''' in cmdSave_Click.
    ''' </summary>
    Private _flowsheetStartTime As DateTime = DateTime.MinValue
    Public ReadOnly Property FlowsheetStartTime As DateTime
        Get
            If _flowsheetStartTime = DateTime.MinValue Then
                _flowsheetStartTime = GenericADO.DbDate(NNMConfig.NNMConfigItem("FlowSheetStartTime"), True)
            End If
            Return Me._flowsheetStartTime
        End Get
    End Property
    ''' <summary>
    ''' Example: with a start time of 07:00 and picked day D, the start is D 07:00 and the end is
    ''' D+1 06:59.
    ''' </summary>
    Public ReadOnly Property FlowsheetStartDateTime As DateTime
        Get
            Return datePickerDate.Date.Add(Me.FlowsheetStartTime.TimeOfDay)
        End Get
    End Property
    Public ReadOnly Property FlowsheetEndDateTime As DateTime
        Get
            Return Me.FlowsheetStartDateTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property
    ''' <summary>
    ''' Filters the DataDate and DataTime columns to the current window. It is recomputed on every
    ''' read, so it follows datePickerDate after each accepted date change.
    ''' </summary>
    Public ReadOnly Property FlowsheetTimeFrameSelect As String
        Get
            Return NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        End Get
    End Property
    Private _FormLoaded As Boolean
    Private Property FormLoaded As Boolean
        Get
            Return _FormLoaded
        End Get
        Set(value As Boolean)
            _FormLoaded = value
        End Set
    End Property
    ''' <summary>
    ''' Only the Date part of the helper's result is kept. The start time is added back through
    ''' FlowsheetStartDateTime.
    ''' </summary>
    Public Sub New(infant As NNMInfant, myCurrentDateTime As DateTime)
        MyBase.New(infant, "frmRespiratoryTherapy")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        currentWorkingDateTime = myCurrentDateTime

        'get variable values
        Dim newDateTime As DateTime = DetermineFlowsheetStartDateTimeForDateTime(currentWorkingDateTime)
        ' Only the backing date is set here. The picker control itself receives it in InitializeRT
        ' during Load.
        datePickerDate = newDateTime.Date
    End Sub
    ''' <summary>
    ''' Order matters here. The UI grids are cleared, the definition is fetched, and the grid is
    ''' built before FormLoaded is set. Edit buttons are disabled for security levels below 4.
    ''' </summary>
    Private Sub frmRespiratoryTherapy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FlowsheetGridDefinitions.ClearUIGrids()
        gdRespiratoryTherapy = FlowsheetGridDefinitions.gridDefinitions("RespiratoryTherapy")
        gdRespiratoryTherapy.Grid = Nothing
        InitializeRT()

        'Disable Edit access for profiles
        If SecurityLevel < 4 Then
            cmdNew.Enabled = False
            cmdSave.Enabled = False
            cmdRevise.Enabled = False
        End If
        ' Set last because the date picker and zoom handlers do nothing until this is True. The
        ' picker assignment inside InitializeRT during load therefore does not enter the
        ' validation and rebuild path.
        FormLoaded = True
    End Sub
    ''' <summary>
    ''' Ctrl plus or Ctrl minus steps the zoom by 10 and clamps to the bar's limits. For example, a
    ''' value of 95 with a maximum of 100 becomes 100, not 105. Setting the value raises
    ''' zoomBar_ValueChanged, which applies the zoom.
    ''' </summary>
    Private Sub frmQuickView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Control.ModifierKeys = Keys.Control Then
            Select Case e.KeyCode
                Case Keys.Oemplus, Keys.Add
                    If zoomBar.Value + 10 < zoomBar.Maximum Then
                        zoomBar.Value += 10
                    Else
                        zoomBar.Value = zoomBar.Maximum
                    End If
                Case Keys.OemMinus, Keys.Subtract
                    If zoomBar.Value - 10 > zoomBar.Minimum Then
                        zoomBar.Value -= 10
                    Else
                        zoomBar.Value = zoomBar.Minimum
                    End If
                Case Else

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Single-key shortcuts for New, Revise, Save and Quit. Each works by pressing the matching
    ''' button.
    ''' </summary>
    Private Sub frmFlowsheet_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = GetKeyCharForLetter(ChrW(Keys.N)) Then cmdNew.PerformClick()
        If e.KeyChar = GetKeyCharForLetter("r"c) Then cmdRevise.PerformClick()
        If e.KeyChar = GetKeyCharForLetter("s"c) Then cmdSave.PerformClick()
        If e.KeyChar = GetKeyCharForLetter("q"c) Then cmdCancel.PerformClick()
    End Sub

#Region "Initialization"
    ''' <summary>
    ''' Refreshes the timeframe label and patient name, pushes the accepted date into the picker,
    ''' and rebuilds the grid. It is called on load, after an accepted date change, and after a zoom
    ''' change.
    ''' </summary>
    Private Sub InitializeRT()
        lblTimeframe.Text = "24 hour start on " + Me.FlowsheetStartDateTime.ToStrISODateTimeFmt
        lblPatientName.Text = Infant.FullName
        fsDatePicker.Value = Me.datePickerDate
        BindGrid()
    End Sub
#End Region

#Region "Datagrid views"
    ''' <summary>
    ''' Can run many times, from load, zoom and date changes. Event handlers are attached only while
    ''' HasBeenBuiltAndAddedToForm is False, so repeated builds do not stack duplicate handlers.
    ''' </summary>
    Private Sub BindGrid()
        Dim myGrid As FlowsheetGrid = gdRespiratoryTherapy.Grid

        If Not myGrid.HasBeenBuiltAndAddedToForm Then
            AddHandler myGrid.ButtonClick, AddressOf FlowsheetGrid_ButtonClick
            AddHandler myGrid.KeyPress, AddressOf FlowsheetGrid_KeyPress
        End If
        ' The grid is sized to the group box, minus 6 px of width and 20 px of height to leave
        ' room for the frame and caption.
        myGrid.MaxWidth = grpRespiratoryTherapy.Width - 6
        myGrid.MaxHeight = grpRespiratoryTherapy.Height - 20
        myGrid.SetupGridFromNonFlowsheetForm(Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime, Nothing, Nothing)

        grpRespiratoryTherapy.Controls.Add(myGrid)
        myGrid.Top = 10
        RefreshData()
        myGrid.RebindGrid()
        myGrid.RedrawGrid()
        myGrid.HasBeenBuiltAndAddedToForm = True

        ' Centering is done last because it depends on the grid's width after the data is bound
        ' and redrawn. Example: a group 800 wide and a grid 700 wide gives Left = 50.
        myGrid.Left = (grpRespiratoryTherapy.Width - myGrid.Width) / 2
    End Sub

    ''' <summary>
    ''' The model set is created on first use with the O2 therapy run-details definition. Later
    ''' calls reload it with the current timeframe, so a new day's rows replace the old ones.
    ''' </summary>
    Private Sub RefreshData()
        'Load the current and order mode set of all the items to be displayed
        If gdRespiratoryTherapy.Grid.Modelset Is Nothing Then
            gdRespiratoryTherapy.Grid.Modelset =
                New mstFlowsheetVitals2(Infant, gdRespiratoryTherapy, Me.FlowsheetTimeFrameSelect,
                                       FlowsheetGridDefinitions.gridDefinitions.Item("InfantO2TherapyRunDetails"))
        Else
            gdRespiratoryTherapy.Grid.Modelset.RefreshModelset(Me.FlowsheetTimeFrameSelect)
        End If


        gdRespiratoryTherapy.Grid.RebindGrid()
        gdRespiratoryTherapy.Grid.RedrawGrid()
        ' The newest row becomes current; with 5 rows, Row becomes 4. An empty set leaves the row
        ' unchanged.
        If gdRespiratoryTherapy.Grid.Modelset.Count > 0 Then
            gdRespiratoryTherapy.Grid.Row = gdRespiratoryTherapy.Grid.Modelset.Count - 1
        End If
    End Sub

    ''' <summary>
    ''' Handles clicks on grid cell buttons. Only special columns of type O2Details act on them.
    ''' </summary>
    Private Sub FlowsheetGrid_ButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs)
        Dim dg As FlowsheetGrid = CType(sender, FlowsheetGrid)

        ' SuppressButtonClick is a one-shot flag: it swallows exactly one click and is then
        ' cleared.
        If dg.SuppressButtonClick Then
            dg.SuppressButtonClick = False
            Exit Sub
        End If

        Select Case e.Column.Definition.DBColDef.Type
            Case GridColumnType.Special
                Select Case e.Column.Definition.DBColDef.SpecialType
                    Case GridSpecialColumnType.O2Details
                        ' Rows without a DataTime are refused before the O2 details dialog opens.
                        If dg.Modelset.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                            MsgBox("You must first enter a time", vbOKOnly, "Error")
                            Exit Sub
                        End If

                        ShowO2Details(dg, Me.FlowsheetTimeFrameSelect, Me.FlowsheetEndDateTime, Me.currentWorkingDateTime, True)
                        dg.Refresh()
                        ' After the dialog closes, if the grid is in display mode and the current
                        ' row still has no O2Mode, the data is reloaded and the last row is
                        ' selected again.
                        If dg.DEMode = DisplayMode _
                            AndAlso dg.Modelset.CurrentEntry.Item("O2Mode").ToString = "" Then

                            RefreshData()
                            gdRespiratoryTherapy.Grid.RebindGrid()
                            If gdRespiratoryTherapy.Grid.Data.Count > 0 Then
                                gdRespiratoryTherapy.Grid.Row = gdRespiratoryTherapy.Grid.Data.Count - 1
                            End If
                        End If
                End Select
        End Select
    End Sub
#End Region

#Region "Main Form Buttons"
    ''' <summary>
    ''' Refused while an entry is open. The user's zoom factor is reset to 1.0 so the zoom chosen
    ''' here is not kept after the form closes.
    ''' </summary>
    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click
        If FlowsheetUpdateInProgress() Then Exit Sub

        FlowsheetGridDefinitions.ClearUIGrids()
        NNMGlobals.CurrentUser.ZoomFactor = 1.0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any mode other than DisplayMode means an unsaved new entry or revision. Every call in this
    ''' form uses the default argument, so the message is always shown when this returns True.
    ''' </summary>
    Private Function FlowsheetUpdateInProgress(Optional ByVal suppressMessage As Boolean = False) As Boolean
        ' Any mode other than display mode counts as an unfinished new entry or revision.
        If DEMode <> DisplayMode Then
            If Not suppressMessage Then
                MsgBox("An update is in progress.  You must first press Save or Cancel.", vbOKOnly,
                       "Update in Progress")
            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Flips whether revised rows are shown, reloads the data, and then sets the button caption to
    ''' the action that would undo the new state.
    ''' </summary>
    Private Sub cmdShowRevised_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShowRevised.Click
        If FlowsheetUpdateInProgress() Then Exit Sub

        gdRespiratoryTherapy.Grid.ShowRevisions = Not gdRespiratoryTherapy.Grid.ShowRevisions
        RefreshData()

        If gdRespiratoryTherapy.Grid.ShowRevisions Then
            cmdShowRevised.Text = "Hide Revised"
        Else
            cmdShowRevised.Text = "Show Revised"
        End If
    End Sub

    ''' <summary>
    ''' While an entry is open, only Save and Cancel stay usable.
    ''' </summary>
    Public Sub SetButtonsToEditMode()
        cmdNew.Enabled = False
        cmdRevise.Enabled = False
        cmdSave.Enabled = True
        cmdCancel.Enabled = True
        cmdShowRevised.Enabled = False
    End Sub

    Public Sub SetButtonsToDisplayMode()
        cmdNew.Enabled = True
        cmdRevise.Enabled = True
        cmdSave.Enabled = False
        cmdCancel.Enabled = False
        cmdShowRevised.Enabled = True
    End Sub

    ''' <summary>
    ''' Does nothing in display mode. Otherwise the grid returns to display mode and column 0 before
    ''' the entry is discarded. The form's mode is reset, which re-enables zoom, and the data is
    ''' reloaded with the last row selected.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If DEMode <> DisplayMode Then
            gdRespiratoryTherapy.Grid.DEMode = DisplayMode
            gdRespiratoryTherapy.Grid.Col = 0
            gdRespiratoryTherapy.Grid.Modelset.CancelEntry()
            DEMode = DisplayMode
            RefreshData()
            gdRespiratoryTherapy.Grid.RebindGrid()
            If gdRespiratoryTherapy.Grid.Data.Count > 0 Then
                gdRespiratoryTherapy.Grid.Row = gdRespiratoryTherapy.Grid.Data.Count - 1
            End If
            SetButtonsToDisplayMode()
        End If
    End Sub

    ''' <summary>
    ''' Grid editing is turned off before the current entry is read. DataDate is then derived from
    ''' the entry time before validation and commit run.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If DEMode <> DisplayMode Then
            gdRespiratoryTherapy.Grid.EditActive = False

            Dim msEM As mstFlowsheet = gdRespiratoryTherapy.Grid.Modelset

            If msEM.CurrentEntry.fieldexists("DataDate") Then
                If msEM.CurrentEntry.fieldexists("DataTime") Then
                    ' A missing time is reported through the entry's own error, and the form stays
                    ' in edit mode.
                    If msEM.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                        msEM.CurrentEntry.SetError("Time is required")
                        MsgBox(msEM.CurrentEntry.Err.Description, vbOKOnly Or vbExclamation, msEM.CurrentEntry.Err.Title)
                        Exit Sub
                    End If
                End If
                ' An entry time at or after the configured start time keeps the flowsheet's start
                ' date; an earlier one is past midnight and gets the next date. Example: start
                ' 07:00 on day D; a time of 09:00 gives D, and a time of 03:00 gives D+1.
                If msEM.CurrentEntry.FieldDate("DataTime") >= Me.FlowsheetStartTime _
                    Then
                    msEM.CurrentEntry("DataDate") = Me.FlowsheetStartDateTime.Date
                Else
                    msEM.CurrentEntry("DataDate") = Me.FlowsheetStartDateTime.Date.AddDays(1)
                End If
            End If

            ' If validation passes but Commit fails, the error is shown and the form closes. If
            ' validation fails with an error set, the error is shown and editing stays open.
            ' Validation failing with no error throws.
            If msEM.CurrentEntry.ValidateEntryForCommit() Then
                If msEM.CurrentEntry.Commit() Then
                    DEMode = DisplayMode
                    gdRespiratoryTherapy.Grid.DEMode = DisplayMode

                    ' Only grids backed by the NrsNursingCares table get the prompt to copy wounds
                    ' after a save.
                    If gdRespiratoryTherapy.DBTableName = "NrsNursingCares" Then
                        PromptToCopyWounds(msEM.CurrentEntry, msEM)
                    End If

                    RefreshData()
                    gdRespiratoryTherapy.Grid.RebindGrid()

                Else
                    MsgBox(msEM.CurrentEntry.Err.Description + vbCrLf & vbCrLf & "Save Failed.", vbOKOnly Or
                           vbExclamation, msEM.CurrentEntry.Err.Title)
                    Me.Close()
                End If
            Else
                If msEM.CurrentEntry.HasError Then
                    MsgBox(msEM.CurrentEntry.Err.Description, vbOKOnly Or vbExclamation, msEM.CurrentEntry.Err.Title)
                    Exit Sub
                Else
                    Throw New Exception(
                        "Validation failed for an unknown reason.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
            End If
            ' Reached after a commit attempt; every validation failure has already exited or
            ' thrown.
            SetButtonsToDisplayMode()
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order before revising: no open entry, an "rt" staff type, a selected record
    ''' that is not already revised, the grid's revision-limit strategy, and finally the RT-data
    ''' check for vitals rows.
    ''' </summary>
    Private Sub cmdRevise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRevise.Click
        If FlowsheetUpdateInProgress() Then Exit Sub

        If NNMGlobals.CurrentUser.StaffTypeID <> "rt" Then
            MsgBox(
                "Non-Respiratory Therapists are not allowed to Revise O2 Detail data from the O2 Therapy screen." &
                vbCrLf & vbCrLf &
                "If you would like to revise the O2 Detail data, please use the Nursing Flowsheet.", vbOKOnly,
                "Not Allowed")
            Exit Sub
        End If

        Dim cRecord As mdlFlowsheet

        ' The model set is indexed by the grid's current row, so the record being revised is
        ' whichever row is selected.
        cRecord = gdRespiratoryTherapy.Grid.Modelset(gdRespiratoryTherapy.Grid.Row)
        If cRecord IsNot Nothing Then
            'Disallow updates to revised entries (Attempt to update a revised entry indicates a sql injection
            'attack in progress from someone who knows about the revision history feature
            Dim strMessage As String
            If cRecord.FieldBool("Revised") Then
                MsgBox("The selected entry has already been revised.", vbOKOnly, "Error")
                Exit Sub
            End If

            ' The strategy is stored as an integer on the grid definition and cast to the enum.
            ' Values other than the three handled cases add no restriction.
            Dim myRevisionStrategy As FlowsheetRevisionLimitStrategy = CType(gdRespiratoryTherapy.Grid.Definition.
                FieldInt("RevisionLimitStrategy"), FlowsheetRevisionLimitStrategy)
            Select Case myRevisionStrategy
                Case FlowsheetRevisionLimitStrategy.OnlyMyStaffType
                    ' Revision is allowed only when the current user's staff type matches the
                    ' staff type of whoever last updated the record.
                    Dim updatedBy As String = cRecord.FieldStr("UpdatedBy")
                    'NOTE updatedBY != NNMGlobals.CurrentUser.AuthUser as updatedBY is a medical staff id
                    Dim updatedByStaffTypeID As String = NNMMedStaff.GetStaffType(updatedBy)
                    If NNMGlobals.CurrentUser.StaffTypeID <> updatedByStaffTypeID Then

                        strMessage = "Revision of this entry is not allowed.  " & _
                            "On the " & gdRespiratoryTherapy.Grid.Definition.FieldStr("Caption") & _
                            " flowsheet you are only allowed to revise entries made by users with your staff type." _
                            + vbCrLf + vbCrLf + "User ID " + updatedBy + " has staff type: " +
                            NNMMedStaff.GetStaffTypeDescription(updatedBy) + ".  Your staff type is: " +
                            CStr(NNMGlobals.CurrentUser.StaffCategoryDescription) + "."
                        MsgBox(strMessage, vbOKOnly, "Revision not allowed")
                        Exit Sub
                    End If
                Case FlowsheetRevisionLimitStrategy.OnlyMyOwn
                    ' Revision is allowed only when the record's UpdatedBy equals the current
                    ' user's medical staff ID.
                    If NNMGlobals.CurrentUser.MedicalStaffID <> cRecord.FieldStr("UpdatedBy") Then
                        strMessage = "Revision of this entry is not allowed.  " &
                                     "On the " & gdRespiratoryTherapy.Grid.Definition.FieldStr("Caption") &
                                     " flowsheet you are only allowed to revise entries that you have made."
                        MsgBox(strMessage, vbOKOnly, "Revision not allowed")
                        Exit Sub
                    End If
                Case FlowsheetRevisionLimitStrategy.AnyUser
                    'any user is fine
            End Select

            ' Only vitals rows that have an O2Mode get their O2 record loaded and checked for RT
            ' data on the flowsheet's start day.
            If cRecord.TableName = "NrsVitals" Then
                If cRecord.FieldStr("O2Mode") <> "" Then
                    CType(cRecord, mdlFlowsheetVitals2).LoadO2(CType(cRecord, mdlFlowsheetVitals2).O2GridDef)
                    If CType(cRecord, mdlFlowsheetVitals2).o2Record.HasRTData(Me.FlowsheetStartDateTime) Then
                        If NNMGlobals.CurrentUser.StaffTypeID <> "rt" Then
                            MsgBox("You cannot revise this entry because it contains RT " _
                                   + "data and you are not a respiratory therapist.", vbOKOnly, "Revision not allowed")
                            Exit Sub
                        End If
                    End If
                End If
            End If
            ' Passing True marks the new entry as a revision of the selected row.
            newRoutine(True)
            SetButtonsToEditMode()
        End If
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        newRoutine(False)
        SetButtonsToEditMode()
    End Sub

    ''' <summary>
    ''' The form mode is set before NewEntry, which also disables zoom. The model set creates the
    ''' entry dated currentWorkingDateTime.Date, passing isRevise and the current row as the source
    ''' of a revision. The grid then enters NewEntryMode.
    ''' </summary>
    Private Sub newRoutine(ByVal isRevise As Boolean)
        If FlowsheetUpdateInProgress() Then Exit Sub

        DEMode = NewEntryMode
        gdRespiratoryTherapy.Grid.Modelset.NewEntry(Me.currentWorkingDateTime.Date, isRevise,
                                                    gdRespiratoryTherapy.Grid.Row)
        gdRespiratoryTherapy.Grid.DEMode = NewEntryMode

        'Automatically show the o2 details screen if configured to do so
        If NNMConfig.NNMConfigItem("RTShowDetailsAutomatically") Then
            ShowO2Details(gdRespiratoryTherapy.Grid, Me.FlowsheetTimeFrameSelect, Me.FlowsheetEndDateTime,
                          Me.currentWorkingDateTime, True)
            gdRespiratoryTherapy.Grid.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Rejects the move if the previous day's window would end before the birth date. Otherwise it
    ''' only moves the picker; the ValueChanged handler then runs the full checks and reloads the
    ''' data.
    ''' </summary>
    Private Sub cmdPreviousDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    cmdPreviousDay.Click
        If FlowsheetUpdateInProgress() Then Exit Sub

        'figure out what the new flowsheet end dateTime would be
        Dim newFlowsheetEndDateTime As DateTime = Me.FlowsheetEndDateTime.AddDays(-1)
        If newFlowsheetEndDateTime < Infant.BirthDate Then
            MsgBox("You cannot view flowsheets earlier than the birth day of the patient", vbOKOnly, "")
            Exit Sub
        Else
            fsDatePicker.Value = fsDatePicker.Value.AddDays(-1)
        End If
    End Sub
    ''' <summary>
    ''' The future-date check is not done here. It happens in fsDatePicker_ValueChanged, which
    ''' reverts the picker if the day is not allowed.
    ''' </summary>
    Private Sub cmdNextDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextDay.Click
        If FlowsheetUpdateInProgress() Then Exit Sub

        fsDatePicker.Value = fsDatePicker.Value.AddDays(1)
    End Sub

#End Region

#Region "Date Picker"
    ''' <summary>
    ''' The last accepted picker date. The window properties are built from it, and it is the value
    ''' the picker is reset to when a change is rejected.
    ''' </summary>
    Private _datePickerDate As DateTime
    Private Property datePickerDate As DateTime
        Get
            Return _datePickerDate
        End Get
        Set(value As DateTime)
            _datePickerDate = value
        End Set
    End Property

    ''' <summary>
    ''' Set just before the picker is reset to datePickerDate, so the ValueChanged that reset raises
    ''' is ignored. It is cleared at the end of every handler run that reaches the last line.
    ''' </summary>
    Private _skipDatePickerValueChange As Boolean
    Private Property skipDatePickerValueChange As Boolean
        Get
            Return _skipDatePickerValueChange
        End Get
        Set(value As Boolean)
            _skipDatePickerValueChange = value
        End Set
    End Property

    'Note:  This is always called twice when date is changed - once when MouseDown
    'event, then again when releasing the mouse button or when just pressing an arrow key
    'It would be more efficient to intercept "DateTimeValueChanged" 
    'however for some reason that is not working in the C1 datepicker when I wired it up
    'so instead I'm using the "SkipDatePickerValueChange variable to cut out half the
    'runs.
    Private Sub fsDatePicker_ValueChanged(sender As Object, e As EventArgs) Handles fsDatePicker.ValueChanged
        ' While an entry is open, the change is refused with a message, and the picker keeps the
        ' new value without reloading.
        If FlowsheetUpdateInProgress() Then Exit Sub

        If FormLoaded Then
            If Not skipDatePickerValueChange Then

                'LIMIT SELECTED TIMEFRAME
                '***************************
                'Ensure that selected FsDatePicker value is not in the future
                If fsDatePicker.Value.Add(FlowsheetStartTime.TimeOfDay) > ICLADO.SQLServerDateTime() Then
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You are not allowed to view flowsheets in the future.", vbOKOnly, "Error")
                    Exit Sub
                End If
                Dim newFlowsheetEndDateTime As DateTime =
                        fsDatePicker.Value.Date.Add(FlowsheetStartTime.TimeOfDay).AddDays(1).AddMinutes(-1)

                'Ensure that selected FsDatePicker value is not before the start of the infant
                If newFlowsheetEndDateTime < Infant.BirthDateTime Then
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You can not view flowsheets earlier than the birth day of the patient", vbOKOnly, "")
                    Exit Sub
                End If

                'Ensure that selected FsDatePicker value is not before the admission
                newFlowsheetEndDateTime = fsDatePicker.Value.Date.Add(FlowsheetStartTime.TimeOfDay).AddDays(1).
                    AddMinutes(-1)

                ' The same rule is applied to the admission: a window that ends before the admit
                ' time is rejected.
                If newFlowsheetEndDateTime < Infant.ActiveAdmission.AdmitDateTime Then
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You can not view flowsheets earlier than the start of the current admission", vbOKOnly, "")
                    Exit Sub
                End If

                'Ensure that selected FsDatePicker value is not after the discharge date.
                If Infant.ActiveAdmission.IsDischarged Then
                    Dim newFlowsheetStartDateTime As DateTime =
                            fsDatePicker.Value.Date.Add(FlowsheetStartTime.TimeOfDay)
                    ' A day whose window starts after discharge is rejected; the day that contains
                    ' the discharge stays allowed.
                    If newFlowsheetStartDateTime > Infant.ActiveAdmission.DischargeDateTime Then
                        skipDatePickerValueChange = True
                        fsDatePicker.Value = datePickerDate
                        MsgBox("You can not view flowsheets after the discharge date.", vbOKOnly, "")
                        Exit Sub
                    End If
                End If

                ' Once the day is accepted, it is stored, the working time becomes that date plus
                ' the start time, and the grid is given the new window before InitializeRT reloads
                ' the data.
                datePickerDate = fsDatePicker.Value
                currentWorkingDateTime = datePickerDate + FlowsheetStartTime.TimeOfDay
                gdRespiratoryTherapy.Grid.SetupGridFromNonFlowsheetForm(Infant, Me.FlowsheetStartDateTime,
                                                                        Me.FlowsheetEndDateTime, Nothing, Nothing)

                InitializeRT()
            End If
        End If
        ' The rejection branches exit with the flag still True, so the ValueChanged raised by
        ' their reset is skipped. That run then clears the flag here.
        skipDatePickerValueChange = False
    End Sub


#End Region

#Region "Zoom bar"
    ''' <summary>
    ''' The bar value is a percentage, so 150 gives a zoom factor of 1.5. Before load, only the
    ''' label is updated; after load, the factor is stored on the user and the grid is rebuilt.
    ''' </summary>
    Private Sub zoomBar_ValueChanged(sender As Object, e As EventArgs) Handles zoomBar.ValueChanged
        'NOTE:  This event fires twice.  Once when developer selects a value, and then again after zoombar mouse up event
        Dim _zoomFactor As Double = zoomBar.Value / 100
        lblCurrentZoom.Text = zoomBar.Value.ToString + "%"
        If FormLoaded Then
            NNMGlobals.CurrentUser.ZoomFactor = _zoomFactor
            InitializeRT()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Opens the O2 details dialog from the keyboard on an O2Details cell. Tab passes through so
    ''' focus can still move. In display mode, rows without an O2Mode are ignored, and a row with no
    ''' time is refused first.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        Dim dg As FlowsheetGrid = CType(sender, FlowsheetGrid)

        Dim colDef As mdlGridColumnDefinition = dg.CurrentColumn.Definition
        Select Case colDef.DBColDef.Type
            Case GridColumnType.Special
                Select Case colDef.DBColDef.SpecialType
                    Case GridSpecialColumnType.O2Details
                        If e.KeyChar = vbTab Then Exit Sub
                        If dg.DEMode = DisplayMode _
                            AndAlso dg.Modelset.CurrentEntry.Item("O2Mode").ToString = "" Then
                            Exit Sub
                        End If
                        If dg.Modelset.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                            MsgBox("You must first enter a time", vbOKOnly, "Error")
                            Exit Sub
                        End If
                        ShowO2Details(dg, Me.FlowsheetTimeFrameSelect, Me.FlowsheetEndDateTime, Me.currentWorkingDateTime, True)
                        dg.Refresh()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Opens the help page for the O2 therapy screen.
    ''' </summary>
    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "O2_Therapy.htm")
    End Sub
End Class
End Namespace
