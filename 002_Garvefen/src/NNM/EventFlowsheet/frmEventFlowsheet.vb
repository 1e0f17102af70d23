' Implements a modal form that shows and edits one event's 24-hour flowsheet grid for an infant.
' Load takes the model manager and grid definition from the event model. InitializeEventFlowsheet
' then sets the captions, builds and binds the grid, and fills the shared code dropdown; the same
' call rebuilds everything when the zoom or the start date changes. DEMode drives the form: New
' and Revise enter NewEntryMode through newRoutine, and only Save or Cancel set DisplayMode again,
' with FlowsheetUpdateInProgress blocking other actions meanwhile. Grid rows are a DataView over
' the manager's table, and Save commits the models and the event's updated stamp inside one
' transaction.
Imports System.ComponentModel
Imports Garvefen.Flowsheet

Namespace NNM.EventFlowsheet
Public Class frmEventFlowsheet

    ''' <summary>
    ''' Stays Nothing until Load copies it from the event model, so nothing that touches the grid
    ''' may run before Load; FormLoaded guards the zoom handler for this reason.
    ''' </summary>
    Private Property gdEventFlowsheet As mdlGridDefinition = Nothing
    ''' <summary>
    ''' Filled by LoadReferences with one item per reference source; each item's Tag holds the
    ''' location that ReferenceItemClicked opens.
    ''' </summary>
    Private Property ctxReferences As ContextMenu = New ContextMenu()
    ''' <summary>
    ''' Set only at the end of Load, so zoom changes made while the form is being constructed update
    ''' the label but do not rebuild the grid.
    ''' </summary>
    Private Property FormLoaded As Boolean = False
    ''' <summary>
    ''' Row height of the code dropdown as designed, captured in the constructor and scaled by the
    ''' zoom factor, so repeated zooms never compound.
    ''' </summary>
    Private _singleSelectDefaultRowHeight As Integer
    ''' <summary>
    ''' Base font size of the code dropdown; at 125% zoom it becomes 8.25 * 1.25 = 10.3125.
    ''' </summary>
    Private _singleSelectDefaultFontSize As Single = 8.25
    Friend Property modelMgr As FlowsheetEventModelManager
    Private ReadOnly Property EventID As Integer
        Get
            Return EventObject.FieldInt("EventFlowsheetID")
        End Get
    End Property
    Private Property EventObject As mdlEventFlowsheet
    ''' <summary>
    ''' Combines the event's separate start date and start time fields into the first instant of the
    ''' 24-hour window.
    ''' </summary>
    Private ReadOnly Property FlowsheetStartDateTime As DateTime
        Get
            Return DbDateTimeCombine(EventObject("StartDate"), EventObject("StartTime"))
        End Get
    End Property
    ''' <summary>
    ''' Last minute of the 24-hour window: a start of 07:00 on one day gives 06:59 on the next day.
    ''' </summary>
    Public ReadOnly Property FlowsheetEndDateTime As DateTime
        Get
            Return FlowsheetStartDateTime.AddDays(1).AddMinutes(-1)
        End Get
    End Property
    ''' <summary>
    ''' SQL filter over DataDate/DataTime for the event's window; it scopes the O2 detail entry
    ''' built during copy-forward.
    ''' </summary>
    Public ReadOnly Property FlowsheetTimeFrameSelect As String
        Get
            Return NDDateTime.SQLTimeframe("DataDate", "DataTime", FlowsheetStartDateTime, FlowsheetEndDateTime)
        End Get
    End Property
    Private _deMode As FormModeEnum
    Private Property DEMode As FormModeEnum
        Get
            Return _deMode
        End Get
        Set(value As FormModeEnum)
            ' The zoom bar is usable only in display mode, because a zoom change rebuilds the grid
            ' and would discard an entry being edited.
            If value = FormModeEnum.DisplayMode Then
                zoomBar.Enabled = True
            Else
                zoomBar.Enabled = False
            End If
            _deMode = value
        End Set
    End Property
    Private Property currentEventTypeCode As String = ""
    Private frmMonitorImport As frmImportFromMonitor
    ''' <summary>
    ''' The base form is built with the event's infant, which the Infant property used throughout
    ''' the form relies on.
    ''' </summary>
    Public Sub New(ByVal mdl As mdlEventFlowsheet)
        MyBase.New(mdl.Infant, "frmEventFlowsheet")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EventObject = mdl
        ' Captured before any zoom is applied, so it is the unscaled height.
        _singleSelectDefaultRowHeight = grdDropDown.RowHeight
        ' When the event type does not allow comments, the comment box and its label are removed.
        ' BindGrid then finds no comment box, leaves CommentsBox Nothing, and every comment step
        ' later in the form is skipped.
        If EventObject.EventTypeModel.FieldBool("AllowComments") = False Then
            Dim q = grpEventFlowsheetContainer.Controls.Find("txtComments", False)
            If Not q Is Nothing Then
                If q.Count > 0 Then
                    grpEventFlowsheetContainer.Controls.Remove(q(0))
                End If
            End If
            Dim r = grpEventFlowsheetContainer.Controls.Find("lblComments", False)
            If Not r Is Nothing Then
                If r.Count > 0 Then
                    grpEventFlowsheetContainer.Controls.Remove(r(0))
                End If
            End If
        End If


    End Sub


    ''' <summary>
    ''' Wires the form to its event model and performs the one-time setup; the order matters because
    ''' InitializeEventFlowsheet needs modelMgr and gdEventFlowsheet.
    ''' </summary>
    Private Sub frmEventFlowsheet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'This is a pretty meaningless form start location, but it is better than the otherwise default.
        If Not Owner Is Nothing Then
            ' Centers the form over its owner; the halves are floating-point and are rounded into
            ' Integer, e.g. X 100, owner width 801, form width 400 gives 100 + 400.5 - 200 =
            ' 300.5, stored as 300.
            Dim newLeft As Integer = Owner.Location.X + (Owner.Width / 2) - (Me.Width / 2)
            Dim newTop As Integer = Owner.Location.Y + (Owner.Height / 2) - (Me.Height / 2)
            Me.Location = New Point(newLeft, newTop)
        End If

        modelMgr = EventObject.FlowsheetEventModelManager
        gdEventFlowsheet = EventObject.FlowsheetEventModelManager.EventGridDefinition
        InitializeEventFlowsheet()
        LoadReferences()
        ' Attached once here rather than in BindGrid, so rebuilding the grid on zoom does not add
        ' duplicate dropdown handlers.
        AddHandler grdDropDown.DropDownOpen, AddressOf DropdownOpened
        AddHandler grdDropDown.DropDownClose, AddressOf DropdownClosed
        AddHandler grdDropDown.MouseDown, AddressOf DropDownMouseDown

        If NNMGlobals.CurrentUser.IsBreakGlassEnabled Then Me.Text &= " - BreakGlass Privileges Initiated"

        ' Users without full access can open the event dialog only to view it, and cannot create
        ' or revise entries; SetButtonsToDisplayMode applies the same rule again after each edit.
        If Me.SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            cmdEditEvent.Text = "View Event Details"
            cmdNew.Enabled = False
            cmdRevise.Enabled = False
        End If

        'Hide the hoverbar.
        hoverBar.Visible = False

        ' The monitor import button appears only when both interface settings are on; entries may
        ' still open the import on their own through newRoutine.
        If CBool(NNMConfig.NNMConfigItem("UseGarvefenInterface")) AndAlso CBool(NNMConfig.NNMConfigItem("GarvefenMonitors")) Then
            cmdInterface.Visible = True
        Else
            cmdInterface.Visible = False
        End If
        FormLoaded = True
    End Sub

    ''' <summary>
    ''' Ctrl with plus or minus steps the zoom by 10 and clamps it at the bar's limits, e.g. 95 + 10
    ''' past a maximum of 100 lands on 100; each change rebuilds the grid through
    ''' zoomBar_ValueChanged.
    ''' </summary>
    Private Sub frmEventFlowsheet_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Requires Control alone; Ctrl+Shift and other combinations fall through.
        If Control.ModifierKeys = Keys.Control Then
            Select Case e.KeyCode
                Case Keys.Oemplus, Keys.Add
                    If FlowsheetUpdateInProgress() Then
                        Return
                    End If
                    If zoomBar.Value + 10 < zoomBar.Maximum Then
                        zoomBar.Value += 10
                    Else
                        zoomBar.Value = zoomBar.Maximum
                    End If

                Case Keys.OemMinus, Keys.Subtract
                    If FlowsheetUpdateInProgress() Then
                        Return
                    End If
                    If zoomBar.Value - 10 > zoomBar.Minimum Then
                        zoomBar.Value -= 10
                    Else
                        zoomBar.Value = zoomBar.Minimum
                    End If

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Letter shortcuts are split by mode: N and r act only in display mode, while s and q act only
    ''' while an entry is being edited. Every check passes True to suppress the "update in progress"
    ''' message.
    ''' </summary>
    Private Sub frmEventFlowsheet_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = GetKeyCharForLetter("N"c) Then
            'New
            If FlowsheetUpdateInProgress(True) Then Return
            cmdNew.PerformClick()
            e.Handled = True
        End If
        If e.KeyChar = GetKeyCharForLetter("r"c) Then
            'revise
            If FlowsheetUpdateInProgress(True) Then Return
            cmdRevise.PerformClick()
            e.Handled = True
        End If
        If e.KeyChar = GetKeyCharForLetter("s"c) Then
            'save
            If FlowsheetUpdateInProgress(True) Then
                ' Ends any in-cell grid edit before Save reads the current row.
                gdEventFlowsheet.Grid.EditActive = False
                cmdSave.PerformClick()
                e.Handled = True
            End If
        End If
        If e.KeyChar = GetKeyCharForLetter("q"c) Then
            If FlowsheetUpdateInProgress(True) Then
                cmdCancel.PerformClick()
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Before the form becomes visible at run time, CheckForFlowsheetAndPrompt must pass. If it
    ''' fails, the dialog result becomes Abort and the base call is skipped, so the form never
    ''' shows.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If Not DesignMode And value = True Then
            If Not EventFlowsheetFunctions.CheckForFlowsheetAndPrompt() Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Return
            End If
        End If
        MyBase.SetVisibleCore(value)
    End Sub

    ''' <summary>
    ''' Keyboard path into the BP and O2 dialogs for special columns. It follows the same steps as
    ''' FlowsheetGrid_ButtonClick, except that Tab is ignored so tabbing across the cell does not
    ''' open a dialog.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim uiGrid As FlowsheetGrid = sender
        Dim gridColDef As mdlGridColumnDefinition = uiGrid.CurrentColumn.Definition

        'Now handle button type columns
        Select Case gridColDef.DBColDef.Type
            Case modFlowsheetEnums.GridColumnType.Special
                Select Case gridColDef.DBColDef.SpecialType
                    Case modFlowsheetEnums.GridSpecialColumnType.BPText

                        ' Needs at least one row and the matching vitals model; otherwise there is
                        ' nothing to edit.
                        If uiGrid.Data.Count = 0 OrElse (Not modelMgr.CurrentModelCollection.ContainsKey("NrsVitals1")) OrElse e.KeyChar = vbTab _
                            Then Exit Select

                        Dim bpMdl As mdlFlowsheet
                        bpMdl = modelMgr.CurrentModelCollection("NrsVitals1")
                        ' In display mode an empty BP value opens nothing; in edit mode the dialog
                        ' always opens.
                        If DEMode = FormModeEnum.DisplayMode AndAlso bpMdl.FieldStr("BPText") = "" Then Exit Select

                        ' In edit mode the grid row is copied into the model before the dialog and
                        ' copied back afterwards, so dialog changes land in the grid row that Save
                        ' later reads.
                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals1").UpdateModelFromDatarow(bpMdl, uiGrid.Data(uiGrid.Row).Row)
                        Using f = New frmnrsBP(bpMdl, DEMode)
                            f.ShowDialog()
                            If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals1").UpdateDatarowFromModel(bpMdl, uiGrid.Data(uiGrid.Row).Row)
                        End Using

                    Case modFlowsheetEnums.GridSpecialColumnType.O2Details
                        If uiGrid.Data.Count = 0 OrElse (Not modelMgr.CurrentModelCollection.ContainsKey("NrsVitals")) OrElse e.KeyChar = vbTab _
                            Then Exit Select

                        Dim o2Mdl As mdlFlowsheetVitals2
                        o2Mdl = modelMgr.CurrentModelCollection("NrsVitals")
                        If DEMode = FormModeEnum.DisplayMode AndAlso o2Mdl.FieldStr("O2Mode") = "" Then Exit Select

                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals").UpdateModelFromDatarow(o2Mdl, uiGrid.Data(uiGrid.Row).Row)
                        ' The O2 dialog needs the entry time, so it refuses to open until the row
                        ' has a DataTime.
                        If DbStr(uiGrid.Data(uiGrid.Row)("DataTime")) = "" Then
                            MsgBox("You must first enter a time", vbOKOnly, "Error")
                            Exit Select
                        End If
                        ' For an entry with no O2 mode yet, the last O2 record may be carried
                        ' forward. A "Discontinued" source is not copied. Percent and delivery
                        ' mode are copied only when the new entry's percent is non-zero, while
                        ' o2Record is replaced whenever copying happens.
                        If o2Mdl.FieldStr("O2Mode") = "" AndAlso modelMgr.O2CopyForward Then
                            Dim o2VitalModel As mdlFlowsheetVitals2 = modelMgr.O2VitalsToCopyFrom
                            o2VitalModel.LoadO2(o2VitalModel.O2GridDef)
                            If o2VitalModel.FieldStr("O2Mode") <> "Discontinued" Then
                                Dim o2CurrEntry As New mstFlowsheetO2Detail(uiGrid.Infant, o2VitalModel.O2GridDef, FlowsheetTimeFrameSelect)
                                o2CurrEntry.NewCopyForwardEntry(o2VitalModel.o2Record)
                                If o2CurrEntry.CurrentEntry.FieldDouble("O2Percent") <> 0 Then
                                    o2Mdl.FieldDouble("O2Percent") = o2CurrEntry.CurrentEntry.FieldDouble("O2Percent")
                                    o2Mdl.FieldStr("O2Mode") = o2CurrEntry.CurrentEntry.FieldStr("DeliveryMode")
                                End If
                                o2Mdl.o2Record = o2CurrEntry.CurrentEntry
                            End If
                        End If
                        ' Stamps the models with this row's time before flowsheetDateTime is read
                        ' from them, so the dialog receives the entry's own date and time.
                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.SetDateOnModels(DbDateTime(uiGrid.Data(uiGrid.Row)("DataTime")))

                        Dim flowsheetDateTime As DateTime = modelMgr.CurrentModelCollection("NrsVitals").FieldDateTime("DataDate", "DataTime")

                        Using f = New frmO2Therapy(Infant, o2Mdl, uiGrid.DEMode, FlowsheetEndDateTime, flowsheetDateTime, True)
                            ' Prefills the percent box when the model already has a non-zero
                            ' value, including a value just copied forward.
                            If o2Mdl.FieldDouble("O2Percent") <> 0 Then f.txtO2Perc.Text = o2Mdl.FieldDouble("O2Percent").ToString
                            f.SetupForEventFlowsheet()
                            f.ShowDialog()
                            If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals").UpdateDatarowFromModel(o2Mdl, uiGrid.Data(uiGrid.Row).Row)

                        End Using
                        uiGrid.Refresh()

                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Mouse path into the BP and O2 dialogs. When the grid sets SuppressButtonClick, exactly one
    ''' click is swallowed and the flag is reset.
    ''' </summary>
    Private Sub FlowsheetGrid_ButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs)
        Dim uiGrid As FlowsheetGrid = sender
        If uiGrid.SuppressButtonClick Then
            uiGrid.SuppressButtonClick = False
            Return
        End If

        Select Case uiGrid.CurrentColumn.Definition.DBColDef.Type
            Case modFlowsheetEnums.GridColumnType.Special
                Select Case uiGrid.CurrentColumn.Definition.DBColDef.SpecialType
                    Case modFlowsheetEnums.GridSpecialColumnType.BPText
                        If uiGrid.Data.Count = 0 OrElse (Not modelMgr.CurrentModelCollection.ContainsKey("NrsVitals1")) Then Exit Select

                        Dim bpMdl As mdlFlowsheet
                        bpMdl = modelMgr.CurrentModelCollection("NrsVitals1")
                        If DEMode = FormModeEnum.DisplayMode AndAlso bpMdl.FieldStr("BPText") = "" Then Exit Select

                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals1").UpdateModelFromDatarow(bpMdl, uiGrid.Data(uiGrid.Row).Row)
                        Using f = New frmnrsBP(bpMdl, DEMode)
                            f.ShowDialog()
                            If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals1").UpdateDatarowFromModel(bpMdl, uiGrid.Data(uiGrid.Row).Row)
                        End Using

                    Case modFlowsheetEnums.GridSpecialColumnType.O2Details
                        If uiGrid.Data.Count = 0 OrElse (Not modelMgr.CurrentModelCollection.ContainsKey("NrsVitals")) Then Exit Select

                        Dim o2Mdl As mdlFlowsheetVitals2
                        o2Mdl = modelMgr.CurrentModelCollection("NrsVitals")
                        If DEMode = FormModeEnum.DisplayMode AndAlso o2Mdl.FieldStr("O2Mode") = "" Then Exit Select

                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals").UpdateModelFromDatarow(o2Mdl, uiGrid.Data(uiGrid.Row).Row)
                        If DbStr(uiGrid.Data(uiGrid.Row)("DataTime")) = "" Then
                            MsgBox("You must first enter a time", vbOKOnly, "Error")
                            Exit Select
                        End If
                        If o2Mdl.FieldStr("O2Mode") = "" AndAlso modelMgr.O2CopyForward Then
                            Dim o2VitalModel As mdlFlowsheetVitals2 = modelMgr.O2VitalsToCopyFrom
                            o2VitalModel.LoadO2(o2VitalModel.O2GridDef)
                            If o2VitalModel.FieldStr("O2Mode") <> "Discontinued" Then
                                Dim o2CurrEntry As New mstFlowsheetO2Detail(uiGrid.Infant, o2VitalModel.O2GridDef, FlowsheetTimeFrameSelect)
                                o2CurrEntry.NewCopyForwardEntry(o2VitalModel.o2Record)
                                If o2CurrEntry.CurrentEntry.FieldDouble("O2Percent") <> 0 Then
                                    o2Mdl.FieldDouble("O2Percent") = o2CurrEntry.CurrentEntry.FieldDouble("O2Percent")
                                    o2Mdl.FieldStr("O2Mode") = o2CurrEntry.CurrentEntry.FieldStr("DeliveryMode")
                                End If
                                o2Mdl.o2Record = o2CurrEntry.CurrentEntry
                            End If
                        End If
                        If DEMode <> FormModeEnum.DisplayMode Then modelMgr.SetDateOnModels(DbDateTime(uiGrid.Data(uiGrid.Row)("DataTime")))
                        Dim flowsheetDateTime As DateTime = modelMgr.CurrentModelCollection("NrsVitals").FieldDateTime("DataDate", "DataTime")
                        Using f = New frmO2Therapy(Infant, o2Mdl, uiGrid.DEMode, FlowsheetEndDateTime, flowsheetDateTime, True)
                            If o2Mdl.FieldDouble("O2Percent") <> 0 Then f.txtO2Perc.Text = o2Mdl.FieldDouble("O2Percent").ToString
                            f.SetupForEventFlowsheet()
                            f.ShowDialog()
                            If DEMode <> FormModeEnum.DisplayMode Then modelMgr.FlowsheetTableDefinitions("NrsVitals").UpdateDatarowFromModel(o2Mdl, uiGrid.Data(uiGrid.Row).Row)
                        End Using
                        uiGrid.Refresh()

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Ignores pure column moves within the same row. In display mode, the manager follows the
    ''' selected row by its time, and the comment box shows that row.
    ''' </summary>
    Private Sub FlowsheetGrid_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        Dim uiGrid As FlowsheetGrid = sender
        If uiGrid.InDesignMode OrElse uiGrid.Row = e.LastRow Then Exit Sub

        If DEMode = FormModeEnum.DisplayMode Then
            If Not uiGrid.Data Is Nothing AndAlso uiGrid.Data.Count > 0 Then
                modelMgr.RowChanged(DbStr(uiGrid.Data(uiGrid.Row)("DataTime")))
            End If
        ElseIf uiGrid.Data.Count > 0 AndAlso modelMgr.currentRow IsNot Nothing AndAlso uiGrid.Data(uiGrid.Row).Row IsNot modelMgr.currentRow Then
            ' During an edit the comments box keeps the edited entry's comment when another row is selected.
            If uiGrid.CommentsBox IsNot Nothing Then modelMgr.currentRow("LongComments") = uiGrid.CommentsBox.Text
            Exit Sub
        End If

        UpdateCommentsBox()
    End Sub

    ''' <summary>
    ''' Shows the selected row's LongComments. The label carries that row's time except in
    ''' NewEntryMode, where it reads "Comments for " alone. With no rows, both box and label are
    ''' cleared.
    ''' </summary>
    Private Sub UpdateCommentsBox()
        Dim uiGrid = gdEventFlowsheet.Grid
        If uiGrid.CommentsBox Is Nothing Then
            Exit Sub
        End If
        If uiGrid.Data.Count > 0 Then
            uiGrid.CommentsBox.Text = DbStr(uiGrid.Data(uiGrid.Row)("LongComments"))
            If Not uiGrid.CommentsLabel Is Nothing Then
                If DEMode = FormModeEnum.NewEntryMode Then
                    uiGrid.CommentsLabel.Text = "Comments for "
                Else
                    uiGrid.CommentsLabel.Text = "Comments for " & DbTime(uiGrid.Data(uiGrid.Row)("DataTime")).ToStrISOTimeFmt()
                End If
            End If
        Else
            uiGrid.CommentsBox.Text = ""
            uiGrid.CommentsLabel.Text = "Comments for "
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid, places it in the container and binds it to the manager's data. Handlers and
    ''' comment controls are attached only on the first build; HasBeenBuiltAndAddedToForm, set at
    ''' the end, marks later rebuilds from zoom or date changes.
    ''' </summary>
    Private Sub BindGrid()
        Dim uiGrid = gdEventFlowsheet.Grid

        If Not uiGrid.HasBeenBuiltAndAddedToForm = True Then
            AddHandler uiGrid.ButtonClick, AddressOf FlowsheetGrid_ButtonClick
            AddHandler uiGrid.KeyPress, AddressOf FlowsheetGrid_KeyPress
            AddHandler uiGrid.RowColChange, AddressOf FlowsheetGrid_RowColChange
            Dim q = grpEventFlowsheetContainer.Controls.Find("txtComments", False)
            If Not q Is Nothing Then
                If q.Count > 0 Then
                    uiGrid.CommentsBox = q(0)
                    Dim r = grpEventFlowsheetContainer.Controls.Find("lblComments", False)
                    If Not r Is Nothing Then
                        If r.Count > 0 Then
                            uiGrid.CommentsLabel = r(0)
                        End If
                    End If
                End If
            End If
        End If
        ' Initial size limits leave a margin inside the container; they may be narrowed below when
        ' a comment box exists.
        uiGrid.MaxWidth = grpEventFlowsheetContainer.Width - 6
        uiGrid.MaxHeight = grpEventFlowsheetContainer.Height - 20
        uiGrid.SetupGridFromNonFlowsheetForm(Infant, FlowsheetStartDateTime, FlowsheetStartDateTime.AddDays(1).AddMinutes(-1), grdDropDown, hoverBar)
        uiGrid.ParentEventFlowsheetForm = Me
        grpEventFlowsheetContainer.Controls.Add(uiGrid)
        uiGrid.Top = 10
        ' With a comment box, the grid height ends 33 pixels above it, e.g. a box at Top 300 gives
        ' MaxHeight 267. Without one, the height is the container height minus 20; the grid is
        ' resized only when the chosen height differs from the current limit.
        If (Not uiGrid.CommentsBox Is Nothing AndAlso uiGrid.MaxHeight <> uiGrid.CommentsBox.Top - 23 - 10) OrElse (uiGrid.MaxHeight <> grpEventFlowsheetContainer.Height - 20) Then
            If Not uiGrid.CommentsBox Is Nothing Then
                uiGrid.MaxHeight = uiGrid.CommentsBox.Top - 23 - 10
            Else
                uiGrid.MaxHeight = grpEventFlowsheetContainer.Height - 20
            End If
            uiGrid.ResizeGrid()
        End If
        ' RefreshData reloads the manager's table first, so the view bound here contains current
        ' data.
        RefreshData()
        Dim dv As New System.Data.DataView(modelMgr.dtEventFlowsheet)
        uiGrid.Data = dv
        uiGrid.DisableGraphing = True
        uiGrid.DisableContextMenu = True
        uiGrid.RebindGrid()
        uiGrid.RedrawGrid()
        SetTabOrderAfterGrid(uiGrid)

        ' Selects the newest row, the last one in the view.
        If gdEventFlowsheet.Grid.Data.Count > 0 Then
            gdEventFlowsheet.Grid.Row = gdEventFlowsheet.Grid.Data.Count - 1
        End If
        uiGrid.HasBeenBuiltAndAddedToForm = True
        ' Centers the grid horizontally, e.g. container 800 and grid 600 gives Left 100.
        uiGrid.Left = (grpEventFlowsheetContainer.Width - uiGrid.Width) / 2
    End Sub

    ''' <summary>
    ''' Closing is refused while an entry is open. Otherwise the shared UI grids are cleared and the
    ''' user's zoom is reset to 100% before the dialog returns OK.
    ''' </summary>
    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click
        If FlowsheetUpdateInProgress() Then
            Exit Sub
        End If
        FlowsheetGridDefinitions.ClearUIGrids()

        NNMGlobals.CurrentUser.ZoomFactor = 1.0
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button state while an entry is open: only Save and Cancel are usable.
    ''' </summary>
    Public Sub SetButtonsToEditMode()
        cmdNew.Enabled = False
        cmdRevise.Enabled = False
        cmdSave.Enabled = True
        cmdCancel.Enabled = True
        cmdEditEvent.Enabled = False
    End Sub

    ''' <summary>
    ''' New and Revise are re-enabled only for full-access users, matching the rule applied in Load.
    ''' </summary>
    Public Sub SetButtonsToDisplayMode()
        cmdNew.Enabled = (Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel)
        cmdRevise.Enabled = (Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel)
        cmdSave.Enabled = False
        cmdCancel.Enabled = False

        cmdEditEvent.Enabled = True
    End Sub
    ''' <summary>
    ''' Discards the open entry. The grid leaves edit mode and moves to column 0 before the manager
    ''' cancels; the data is then reloaded and the newest row is selected.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        If DEMode = FormModeEnum.DisplayMode Then
            Return
        End If
        gdEventFlowsheet.Grid.DEMode = FormModeEnum.DisplayMode
        gdEventFlowsheet.Grid.Col = 0
        modelMgr.CancelEntry()
        DEMode = FormModeEnum.DisplayMode
        RefreshData()
        gdEventFlowsheet.Grid.RebindGrid()
        If gdEventFlowsheet.Grid.Data.Count > 0 Then
            gdEventFlowsheet.Grid.Row = gdEventFlowsheet.Grid.Data.Count - 1
        End If
        SetButtonsToDisplayMode()
        gdEventFlowsheet.Grid.Focus()
    End Sub

    ''' <summary>
    ''' Buttons switch to edit state even when newRoutine returns early; that happens only when an
    ''' entry is already open, where the buttons are already in that state.
    ''' </summary>
    Private Sub cmdNew_Click(sender As System.Object, e As System.EventArgs) Handles cmdNew.Click
        newRoutine(False)
        SetButtonsToEditMode()
    End Sub
    ''' <summary>
    ''' Opens a new or revised entry. EditActive and the form mode are set before the manager
    ''' creates or revises the row, and the cached codes are checked against the new current row.
    ''' </summary>
    Private Sub newRoutine(ByVal isRevise As Boolean)
        If FlowsheetUpdateInProgress() Then
            Return
        End If
        gdEventFlowsheet.Grid.EditActive = True
        DEMode = FormModeEnum.NewEntryMode
        If isRevise Then
            modelMgr.ReviseEntry()
        Else
            modelMgr.CreateEntry()
        End If
        ReloadFSCodesIfNeeded(modelMgr.currentRow)
        gdEventFlowsheet.Grid.DEMode = FormModeEnum.NewEntryMode

        ' The monitor import opens by itself only when monitors are configured and shown for this
        ' infant, the grid has importable items, and auto-open is on. Revisions also need their
        ' own setting.
        If CBool(NNMConfig.NNMConfigItem("GarvefenMonitors")) AndAlso Infant.ShowMonitorsInterface Then
            If NNMInterfaceMonitorTranslateItems.GetTranslateTableEventFlowsheet(gdEventFlowsheet).Count <> 0 Then
                If CBool(NNMConfig.NNMConfigItem("GarvefenMonitorsAutomaticallyOpenForNewEntries")) Then
                    If isRevise = False OrElse CBool(NNMConfig.NNMConfigItem("GarvefenMonitorsAutomaticallyOnRevisions")) Then
                        ShowMonitorImport()
                    End If
                End If
            End If
        End If

    End Sub



    ''' <summary>
    ''' Opens the event editor. A changed start date moves the 24-hour window, so the whole grid is
    ''' rebuilt; otherwise only the captions are refreshed.
    ''' </summary>
    Private Sub cmdEditEvent_Click(sender As System.Object, e As System.EventArgs) Handles cmdEditEvent.Click
        ' Captured before the picker runs because FlowsheetStartDateTime reads the event model,
        ' which the picker may change.
        Dim saveDate As DateTime = FlowsheetStartDateTime
        Using eFormPicker As New frmEventFlowsheetPicker(EventObject)

        If eFormPicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If FlowsheetStartDateTime <> saveDate Then
                InitializeEventFlowsheet()
            Else
                SetCaptions()
            End If
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Validates and commits the open entry. A missing time stops the save and leaves the form in
    ''' edit mode.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        If DEMode = FormModeEnum.DisplayMode Then
            Return
        End If
        gdEventFlowsheet.Grid.EditActive = False
        Dim dtr As DataRow = modelMgr.currentRow
        If String.IsNullOrEmpty(DbStr(dtr("DataTime"))) Then
            MsgBox("Time is required", MsgBoxStyle.Exclamation, "Time is required")
            Exit Sub
        End If
        ' The comment box exists only when comments are allowed, so the text is copied only in
        ' that case.
        If EventObject.EventTypeModel.FieldBool("AllowComments") = True Then
            dtr("LongComments") = gdEventFlowsheet.Grid.CommentsBox.Text
        End If
        ' Row values go into the models first, then all models take the row's date and time.
        modelMgr.UpdateModelsFromRow()
        modelMgr.SetDateOnModels(DbDateTime(dtr("DataTime")))
        ' Compares this entry's InternalTempEnvID with the most recent non-revised stored value at
        ' or before the entry's date-time. For example, a stored "12" against an entry's "15"
        ' marks the environment-change trigger to run; equal values clear the mark.
        If modelMgr.CurrentModelCollection.ContainsKey("NrsVitals1") Then
            If modelMgr.dtEventFlowsheet.Columns.Contains("TempEnvID") Then
                Dim mdl As mdlFlowsheetVitals1 = modelMgr.CurrentModelCollection("NrsVitals1")
                If DbStr(ICLADO.ExecScalar("SELECT TOP 1 InternalTempEnvID FROM NrsVitals1 WHERE OrgID=" & SQLStr(Infant.OrgID) & " AND PatientID = " & SQLInt(Infant.PatientID) & " AND Revised = 0 " & _
                                        " AND DataDate + DataTime <= " & SQLDateTime(mdl.FieldDate("DataDateTime"), True) & " AND InternalTempEnvID IS NOT NULL AND InternalTempEnvID <> '' " & _
                                        "ORDER BY DataDate DESC, DataTime DESC")) <> mdl.FieldStr("InternalTempEnvID") Then
                    mdl.EnvChangeTriggerNeedsRun = True
                Else
                    mdl.EnvChangeTriggerNeedsRun = False
                End If
            End If
        End If
        ' Validation failure with an error shows it and keeps the entry open; failure without any
        ' error raises an exception.
        If modelMgr.ValidateForCommit() = True Then
            Dim dbTran As IDbTransaction = Nothing
            ' The model commit and the event's updated-by stamp run inside one transaction and
            ' succeed or roll back together.
            dbTran = CnBeginTransaction(ICLADO.GetConnection)
            If modelMgr.Commit() Then
                UpdateEventUpdatedOn()
                dbTran.Commit()
                DEMode = FormModeEnum.DisplayMode
                gdEventFlowsheet.Grid.DEMode = FormModeEnum.DisplayMode
                RefreshData()
                gdEventFlowsheet.Grid.RebindGrid()
            Else
                ' After a rollback the error is shown and the form closes, leaving the entry
                ' unsaved.
                dbTran.Rollback()
                MsgBox(modelMgr.Err.Description, MsgBoxStyle.Exclamation, modelMgr.Err.Title)
                Me.Close()
            End If
        Else
            If modelMgr.Err IsNot Nothing Then
                MsgBox(modelMgr.Err.Description, MsgBoxStyle.Exclamation, modelMgr.Err.Title)
                Return
            Else
                Throw New Exception("Validation failed for an unknown reason.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
        End If
        SetButtonsToDisplayMode()
        gdEventFlowsheet.Grid.Focus()
    End Sub

    ''' <summary>
    ''' Revising needs a selected entry, and the manager must allow a revision of it.
    ''' </summary>
    Private Sub cmdRevise_Click(sender As System.Object, e As System.EventArgs) Handles cmdRevise.Click
        If FlowsheetUpdateInProgress() Then Return
        If modelMgr.currentRow Is Nothing Then
            Return
        End If
        If Not modelMgr.CheckIfRevisionAllowedForCurrentEntry() Then
            Return
        End If
        newRoutine(True)
        SetButtonsToEditMode()
    End Sub

    ''' <summary>
    ''' Converts the bar's percent to a factor, e.g. 80 gives 0.8. The factor is saved for the user,
    ''' the grid is rebuilt, and the dropdown's font and row height are rescaled from their
    ''' defaults.
    ''' </summary>
    Private Sub zoomBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomBar.ValueChanged
        Dim zoom = zoomBar.Value / 100.0
        lblCurrentZoom.Text = zoomBar.Value.ToString & "%"
        If FormLoaded = False Then Exit Sub
        NNMGlobals.CurrentUser.ZoomFactor = zoom
        InitializeEventFlowsheet()
        With grdDropDown
            .Style.Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, _singleSelectDefaultFontSize * zoom)
            .Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, _singleSelectDefaultFontSize * zoom)
            .RowHeight = _singleSelectDefaultRowHeight * zoom
        End With
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "EventGrid.htm")
    End Sub


    ''' <summary>
    ''' Hover bar cut: the in-cell edit is ended, the current entry's values and comment are
    ''' cleared, and the row is refetched so the grid shows the empty values.
    ''' </summary>
    Private Sub cmdhoverBarClear_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles cmdHBarCut.Click
        gdEventFlowsheet.Grid.EditActive = False
        modelMgr.ClearEntry()
        If Not gdEventFlowsheet.Grid.CommentsBox Is Nothing Then
            gdEventFlowsheet.Grid.CommentsBox.Text = ""
        End If
        gdEventFlowsheet.Grid.RefetchRow()
    End Sub

#Region " References "
    Private Sub cmdReferences_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReferences.Click
        ' Opens the reference list at the mouse position, converted into the button's coordinates.
        ctxReferences.Show(cmdReferences, cmdReferences.PointToClient(Control.MousePosition))
    End Sub

    Private Sub ReferenceItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisplayFileWithIE(CType(sender, System.Windows.Forms.MenuItem).Tag.ToString)
    End Sub
#End Region

    ''' <summary>
    ''' Manual monitor import: it is refused in display mode and when nothing on this grid maps to
    ''' interface items.
    ''' </summary>
    Private Sub cmdInterface_Click(sender As System.Object, e As System.EventArgs) Handles cmdInterface.Click
        If DEMode = FormModeEnum.DisplayMode Then
            MsgBox("The monitors interface data is only available when you are creating new entries.", MsgBoxStyle.OkOnly, "Unavailable")
            Return
        End If
        If NNMInterfaceMonitorTranslateItems.GetTranslateTableEventFlowsheet(gdEventFlowsheet).Count = 0 Then
            MsgBox("There is no information on this grid that can be imported from the interface.", MsgBoxStyle.OkOnly, "Unavailable")
            Return
        End If
        ShowMonitorImport()
    End Sub

    ''' <summary>
    ''' The NNM and HL7 interface versions must agree before importing. The import works on a pseudo
    ''' model that wraps the current row, so imported values reach the grid row directly.
    ''' </summary>
    Private Sub ShowMonitorImport()
        Dim monError As String = ""
        If Not GenericADO.BidirectionalVersionCheck(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, _
                                                    GarvefenAppsEnum.appHL7Interface, monError) Then
            MsgBox("Error: " & vbCrLf & monError, MsgBoxStyle.OkOnly, "Error")
            Return
        End If
        Dim pseudo As EventFlowsheetPseudoModel
        pseudo = New EventFlowsheetPseudoModel(modelMgr.currentRow, gdEventFlowsheet, modelMgr)
        Using f = New frmImportFromMonitor(pseudo, "EventsGrid", FlowsheetStartDateTime, DEMode, Infant)
            f.ShowDialog()
        End Using
    End Sub

#Region " Flowsheet General Settings "

    ''' <summary>
    ''' Shared by Load, zoom changes and start-date changes; captions come first, then the grid,
    ''' then the dropdown.
    ''' </summary>
    Private Sub InitializeEventFlowsheet()
        SetCaptions()
        BindGrid()
        SetupSingleSelectDropDown()
    End Sub
    Private Sub SetCaptions()
        lblTimeframe.Text = "24 Hours Start on " & FlowsheetStartDateTime.ToStrISODateFmt & " at " & FlowsheetStartDateTime.ToStrISOTimeFmt()
        ' The event type description costs a query, so it is looked up only when the type differs
        ' from the one last shown.
        If currentEventTypeCode <> EventObject.FieldStr("EventType") Then
            lblEventType.Text = GetEventDescription()
            currentEventTypeCode = EventObject.FieldStr("EventType")
        End If
        lblPatientName.Text = Infant.FullName
        lblUpdatedBy.Text = EventObject.FieldStr("UpdatedBy")
        lblUpdatedOn.Text = EventObject.FieldDate("UpdatedOn").ToStrISODateTimeWSecondsFmt
    End Sub
    ''' <summary>
    ''' Looks up a readable name for the event type. Procedure and task events use their linked ID
    ''' and fall back to a fixed label; other types read the event code table with no fallback.
    ''' </summary>
    Private Function GetEventDescription() As String
        Dim desc As String = ""

        Select Case EventObject.FieldStr("EventType")
            Case "procedure"
                desc = DbStr(ICLADO.ExecScalar("SELECT  ListInfantProcedures.[Description] FROM ListInfantProcedures WHERE ListInfantProcedures.InfantProcedureID  = " _
                                               & SQLInt(EventObject.FieldInt("LinkedID"))))
                If desc = "" Then
                    desc = "Procedure"
                End If
            Case "task"
                desc = DbStr(ICLADO.ExecScalar("SELECT  TaskDescription FROM Tasks WHERE TaskID = " & SQLInt(EventObject.FieldInt("LinkedID"))))
                If desc = "" Then
                    desc = "General Task"
                End If
            Case Else
                desc = DbStr(ICLADO.ExecScalar("SELECT CodeDescription FROM EventFlowsheetCodes WHERE EventType = " & SQLStr(EventObject.FieldStr("EventType"))))
        End Select

        Return desc
    End Function

    ''' <summary>
    ''' Reloads the manager's table and rebinds a fresh view. The comment box is refreshed because
    ''' the selected row may have changed.
    ''' </summary>
    Private Sub RefreshData()
        modelMgr.ReloadData()
        Dim dv As New System.Data.DataView(modelMgr.dtEventFlowsheet)
        gdEventFlowsheet.Grid.Data = dv
        UpdateCommentsBox()
    End Sub
    ''' <summary>
    ''' True whenever an entry is open (any mode other than display); callers use it to refuse
    ''' actions until Save or Cancel.
    ''' </summary>
    Private Function FlowsheetUpdateInProgress(Optional ByVal suppressMessage As Boolean = False) As Boolean
        If DEMode <> FormModeEnum.DisplayMode Then
            If Not suppressMessage Then
                MsgBox("An update is in progress.  You must first press Save or Cancel.", vbOKOnly, "Update in Progress")
            End If
            Return True
        Else
            Return False
        End If
    End Function

#End Region
#Region " Single Select Drop Down "
    ''' <summary>
    ''' Rebuilds the shared code dropdown from the complete code list: the code is the value member
    ''' and the description is the display member.
    ''' </summary>
    Public Sub SetupSingleSelectDropDown()
        'Set up the dropdown list...
        grdDropDown.Columns.Clear()
        grdDropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Code", "Code", GetType(String)))
        grdDropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Description", "CodeDescription", GetType(String)))
        grdDropDown.DisplayColumns(0).Visible = True
        grdDropDown.DisplayColumns(1).Visible = True
        grdDropDown.ValueMember = "Code"
        grdDropDown.DisplayMember = "CodeDescription"
        grdDropDown.SetDataBinding(Garvefen.Flowsheet.NursingFlowsheetCodes.GetAllFlowsheetCodes, "", True)

    End Sub

    ''' <summary>
    ''' Checks the cached code list against the entry's selections. For list, checklist and diet
    ''' columns the stored comma-separated IDs are looked up, e.g. "4,9,12" must return three
    ''' entries; any mismatch clears the cache and rebuilds the dropdown.
    ''' </summary>
    Private Sub ReloadFSCodesIfNeeded(ByVal dr As System.Data.DataRow)
        'We are only refreshing codes for headings with types that can be modified on a particular screen
        'We check to see if the last value of the column is still valid for options. If not, we clear options for given column type.
        Dim currentVal = ""
        For Each col In gdEventFlowsheet.ColumnDefinitionsCurrentlyActive
            If col.DBColDef.Type = modFlowsheetEnums.GridColumnType.MultiSelectList OrElse col.DBColDef.Type = modFlowsheetEnums.GridColumnType.SingleSelectList OrElse (col.DBColDef.Type = modFlowsheetEnums.GridColumnType.Special AndAlso _
                                                                                                                                                                      (col.DBColDef.SpecialType = modFlowsheetEnums.GridSpecialColumnType.Checklist OrElse col.DBColDef.SpecialType = modFlowsheetEnums.GridSpecialColumnType.Diet)) Then
                ' O2Mode keeps its code in the column itself and is checked against the delivery
                ' modes; other columns keep IDs in a matching "Internal" column.
                If col.DBColumnname = "O2Mode" Then
                    currentVal = DbStr(dr(col.DBColumnname))
                Else
                    currentVal = DbStr(dr("Internal" & col.DBColumnname))
                End If
                If currentVal <> "" Then
                    'We have some values. If current values haven't changed, then don't clear
                    Select Case col.DBColumnname
                        Case "O2Mode"
                            If O2DeliveryModes.GetDeliveryModeDescription(currentVal) = "" Then NursingFlowsheetCodes.ClearCodes() : SetupSingleSelectDropDown()
                        Case Else
                            Dim entryDictionary = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(currentVal)
                            Dim numberExpected = currentVal.Split(","c).Count
                            If entryDictionary.Count <> numberExpected Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown()
                            End If
                    End Select
                End If
            End If
        Next
    End Sub

#End Region


#Region " Updated On "
    ''' <summary>
    ''' Stamps the event with the current user and the database server's time and commits it;
    ''' cmdSave calls this inside its open transaction.
    ''' </summary>
    Private Sub UpdateEventUpdatedOn()
        EventObject("UpdatedBy") = NNMGlobals.CurrentUser.MedicalStaffID
        EventObject("UpdatedOn") = ICLADO.SQLServerDateTime
        EventObject.Commit()
        Me.lblUpdatedBy.Text = EventObject.FieldStr("UpdatedBy")
        Me.lblUpdatedOn.Text = EventObject.FieldDate("UpdatedOn").ToStrISODateTimeWSecondsFmt
    End Sub

#End Region

#Region " References "

    ''' <summary>
    ''' Builds the reference menu from the organization's sources, sorted by description; the button
    ''' is disabled when there are none.
    ''' </summary>
    Private Sub LoadReferences()
        Dim SQL As String = "SELECT * FROM ReferenceSources WHERE OrgID = " & SQLStr(Infant.OrgID) & " ORDER BY ReferenceDescription "
        Dim refTable As DataTable = Nothing
        ICLADO.CreateAndFillDt(SQL, refTable)
        Dim c As MenuItem
        Dim r As DataRow

        Me.ctxReferences.MenuItems.Clear()
        For Each r In refTable.Rows
            c = New System.Windows.Forms.MenuItem(DbStr(r("ReferenceDescription")))
            c.Tag = DbStr(r("ReferenceLocation"))
            AddHandler c.Click, AddressOf ReferenceItemClicked
            Me.ctxReferences.MenuItems.Add(c)
        Next

        If refTable.Rows.Count = 0 Then
            Me.cmdReferences.Enabled = False
        Else
            Me.cmdReferences.Enabled = True
        End If
    End Sub
#End Region

#Region " Tab Order "
    ''' <summary>
    ''' Puts the comment box right after the grid in tab order.
    ''' </summary>
    Private Sub SetTabOrderAfterGrid(ByVal uiGrid As FlowsheetGrid)
        'Well, here's where we essentially hack the tab order. But its not too difficult since we use the guidelines
        If Not uiGrid.CommentsBox Is Nothing Then
            uiGrid.CommentsBox.TabIndex = uiGrid.TabIndex + 1
        End If
    End Sub
#End Region

#Region " Single Select DropDown Methods "

    ''' <summary>
    ''' Set only by a mouse press on a dropdown row and cleared on open and close, so a close
    ''' without a clicked row writes nothing.
    ''' </summary>
    Private _dropdownRowSelected As Boolean

    ''' <summary>
    ''' Highlights the dropdown row whose code ID matches the cell's Internal value. An empty cell
    ''' leaves the position alone, and an ID missing from the list throws.
    ''' </summary>
    Private Sub DropdownOpened(ByVal sender As Object, ByVal e As EventArgs)
        _dropdownRowSelected = False
        Dim uiGrid = gdEventFlowsheet.Grid
        Dim uiDropdown = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        Dim currentFSCode As String = DbStr(uiGrid.Data(uiGrid.Row)("Internal" & uiGrid.CurrentColumn.DataField))
        If currentFSCode = "" Then
            Return
        End If
        Dim dv As DataView = uiDropdown.DataSource
        For i = 0 To dv.Count - 1
            If DbStr(dv(i)("NursingFlowsheetCodeID")) = currentFSCode Then
                uiDropdown.Row = i
                Return
            End If
        Next

        Throw New InvalidOperationException("Could not find the NursingFlowsheetCodeID " & currentFSCode & " in C1TrueDBDropdown.DataSource.")
    End Sub
    ''' <summary>
    ''' Sizes both columns to their content and adds 17 pixels to the width, with the horizontal
    ''' scroll bar hidden.
    ''' </summary>
    Private Sub grdDropDown_DropDownOpen(sender As Object, e As System.EventArgs) Handles grdDropDown.DropDownOpen
        grdDropDown.DisplayColumns(0).AutoSize()
        grdDropDown.DisplayColumns(1).AutoSize()
        grdDropDown.Width = grdDropDown.DisplayColumns(0).Width + grdDropDown.DisplayColumns(1).Width + 17
        grdDropDown.HScrollBar.Visible = False
    End Sub

    Private Sub DropDownMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim uiDropdown = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        ' RowContaining gives -1 for presses outside the rows, such as on a header or scroll bar.
        Dim row = uiDropdown.RowContaining(e.Y)
        If row > -1 Then
            _dropdownRowSelected = True
        End If
    End Sub


    ''' <summary>
    ''' Writes the chosen code ID into the cell's Internal column only when the dropdown row is in
    ''' range and was picked with the mouse.
    ''' </summary>
    Private Sub DropdownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim uiGrid = gdEventFlowsheet.Grid
        Dim uiDropdown = CType(sender, C1.Win.C1TrueDBGrid.C1TrueDBDropdown)
        Dim dv As DataView = uiDropdown.DataSource
        If Not (uiDropdown.Row < 0 Or uiDropdown.Row > dv.Count - 1) AndAlso _dropdownRowSelected Then
            Dim dvr As DataRowView = dv(uiDropdown.Row)
            uiGrid.Data(uiGrid.Row)("Internal" & uiGrid.CurrentColumn.DataField) = DbInt(dvr("NursingFlowsheetCodeID"))
        End If

        _dropdownRowSelected = False
    End Sub
#End Region

End Class
End Namespace
