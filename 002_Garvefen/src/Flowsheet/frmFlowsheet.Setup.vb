' Sets up the nursing flowsheet form: on load it prepares the grid definitions, drop-down grids
' and tabs, and adds the interface menu items that configuration turns on. Each tab's Tag holds
' its mdlTabDefinition, and the tab setup, visibility, caption and shortcut code all read that
' Tag. Toolbar buttons are found by name, "cmdNew", "cmdSave" and so on plus the table name, so a
' button only works if its name matches that pattern. FormLoadComplete separates loading from
' later work: HideInactiveTabs and the resize refresh do nothing until it is set. Keyboard
' shortcuts click the current tab's primary-table buttons or step the zoom bar.
Imports System.Data.SqlClient
Imports Garvefen.DAL

Namespace Flowsheet
Partial Public Class frmFlowsheet
    Inherits NNM.frmNNMPtBase
    Implements NNM.ISupportsClinicalDataMenu

    ''' <summary>
    ''' The order matters: grids are cleared and the flowsheet initialised before the tabs are
    ''' built, and the tab setup needs the loaded definitions.
    ''' </summary>
    Private Sub frmFlowsheet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FlowsheetGridDefinitions.ClearUIGrids()

        InitializeFlowsheet()

        LoadReferences()
        BuildClinicalDataMenusIsoITF()

        SetupFeedingMethodDropDown()

        AddHandler grdDropDown.DropDownOpen, AddressOf DropdownOpened
        AddHandler grdDropDown.DropDownClose, AddressOf DropdownClosed
        AddHandler grdDropDown.MouseDown, AddressOf DropDownMouseDown

        SetupTabs()

        ' The flag is set before HideInactiveTabs on purpose. The earlier call inside
        ' InitializeFlowsheet returned at once because the flag was still False, so this is the
        ' call that actually hides tabs.
        FormLoadComplete = True

        HideInactiveTabs()

        ' The first selected tab raises no change event during load, so the handler is called
        ' directly to set it up.
        tabFSTabs_SelectedIndexChanged(sender, e)

        ' The drop-down's row height is taken only after SetupSingleSelectDropDown has bound it,
        ' so later code can go back to this default.
        _singleSelectDefaultRowHeight = grdDropDown.RowHeight

        ' MDM items are added only when the interface and MDM options are both on. Document Log
        ' Entry and Transmission History are always enabled; only Send and Interface View depend
        ' on the test below.
        If NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMDM") Then
            mnuInterfaceDocumentLogEntry = New MenuItem("&Document Log Entry")
            mnuInterface.MenuItems.Add(mnuInterfaceDocumentLogEntry)

            mnuInterfaceView = New MenuItem("&Interface View")
            mnuInterface.MenuItems.Add(mnuInterfaceView)

            mnuSendToInterface = New MenuItem("&" & NNM.NNMConfig.NNMConfigItem("MDMMenuText").ToString)
            ' Send is disabled if flowsheet ("FS") documents cannot be sent, or if
            ' batch-send-at-discharge is on and the active admission has no discharge date yet.
            ' With batch sending on and a discharge date set, both items are enabled.
            If Not NNM.modFlowsheetMisc.Doc_Type_Can_Send("FS") OrElse (NNM.NNMConfig.NNMConfigItem("MDMBatchSendAtDischarge") AndAlso Not Me.Infant.ActiveAdmission.DischargeDate.HasValue) Then
                mnuSendToInterface.Enabled = False
                mnuInterfaceView.Enabled = False
            Else
                mnuSendToInterface.Enabled = True
                mnuInterfaceView.Enabled = True
            End If

            mnuInterface.MenuItems.Add(mnuSendToInterface)

            mnuDocumentLog = New MenuItem("&Transmission History")
            mnuInterface.MenuItems.Add(mnuDocumentLog)
        End If

        If NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors") Then
            mnuInterfaceMonitors = New MenuItem("&Monitor Data")
            mnuInterface.MenuItems.Add(mnuInterfaceMonitors)
        End If

        ' The Interface button is shown if either the MDM group or the Monitors group was added
        ' above, so it is never shown with an empty menu.
        If (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMDM")) OrElse (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors")) Then
            cmdInterface.Visible = True
        Else
            cmdInterface.Visible = False
        End If

        If NNM.NNMConfig.NNMConfigItem("StartFlowsheetMaximized") Then
            Me.WindowState = FormWindowState.Maximized
        End If

    End Sub

    Private Sub frmFlowsheet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The test is for Ctrl alone. Ctrl+Shift or Ctrl+Alt with plus or minus does not zoom.
        If Control.ModifierKeys = (Keys.Control) Then
            Select Case e.KeyCode
                Case Keys.Add, Keys.Oemplus
                    If FlowsheetUpdateInProgress(False) Then
                        Return
                    End If

                    ' Steps are 10, clamped to the bar's range. With Maximum 100, a Value of 85
                    ' becomes 95, but a Value of 95 becomes 100, because 105 is not below 100.
                    If zoomBar.Value + 10 < zoomBar.Maximum Then
                        zoomBar.Value += 10
                    Else
                        zoomBar.Value = zoomBar.Maximum
                    End If

                Case Keys.Subtract, Keys.OemMinus
                    If FlowsheetUpdateInProgress(False) Then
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

    Private Sub frmFlowsheet_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Each shortcut finds the button for the selected tab's PrimaryTable anywhere in the form,
        ' searching child controls too. If that button is missing, hidden or disabled (New is
        ' disabled for read-only users), the key is left unhandled.
        If e.KeyChar = GetKeyCharForLetter("N"c) Then 'Ctrl+N to do 'new'
            If FlowsheetUpdateInProgress(False) Then
                Return
            End If

            Dim tableName As String

            Dim def = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)
            tableName = def.FieldStr("PrimaryTable")
            Dim cmds = Me.Controls.Find("cmdNew" & tableName, True)
            If cmds Is Nothing OrElse cmds.Count = 0 Then
                Return
            End If

            Dim cmd As ISOFSButton
            cmd = DirectCast(cmds(0), ISOFSButton)

            If cmd.Visible AndAlso cmd.Enabled Then
                cmd.PerformClick()
                e.Handled = True
            End If
        ElseIf e.KeyChar = GetKeyCharForLetter("r"c) Then 'Ctrl+R to do 'revise'
            If FlowsheetUpdateInProgress(False) Then
                Return
            End If

            Dim tableName As String

            Dim def = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)
            tableName = def.FieldStr("PrimaryTable")
            Dim cmds = Me.Controls.Find("cmdRevise" & tableName, True)
            If cmds Is Nothing OrElse cmds.Count = 0 Then
                Return
            End If

            Dim cmd As ISOFSButton
            cmd = DirectCast(cmds(0), ISOFSButton)

            If cmd.Visible AndAlso cmd.Enabled Then
                cmd.PerformClick()
                e.Handled = True
            End If
        ElseIf e.KeyChar = GetKeyCharForLetter("s"c) Then 'Ctrl+S to do 'save'
            ' Save and Cancel run only when FlowsheetUpdateInProgress(True) returns True. This is
            ' the opposite test from New and Revise, which stop when
            ' FlowsheetUpdateInProgress(False) returns True.
            If Not FlowsheetUpdateInProgress(True) Then
                Return
            End If
            ' Ends any open cell edit first, so a value still being typed is in the grid before
            ' the Save button's handler runs.
            currentGrid.EditActive = False

            Dim tableName As String

            Dim def = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)
            tableName = def.FieldStr("PrimaryTable")
            Dim cmds = Me.Controls.Find("cmdSave" & tableName, True)
            If cmds Is Nothing OrElse cmds.Count = 0 Then
                Return
            End If

            Dim cmd As ISOFSButton
            cmd = DirectCast(cmds(0), ISOFSButton)

            If cmd.Visible AndAlso cmd.Enabled Then
                cmd.PerformClick()
                e.Handled = True
            End If
        ElseIf e.KeyChar = GetKeyCharForLetter("q"c) Then 'Ctrl+Q to do 'cancel'
            If Not FlowsheetUpdateInProgress(True) Then
                Return
            End If

            Dim tableName As String

            Dim def = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)
            tableName = def.FieldStr("PrimaryTable")
            Dim cmds = Me.Controls.Find("cmdCancel" & tableName, True)
            If cmds Is Nothing OrElse cmds.Count = 0 Then
                Return
            End If

            Dim cmd As ISOFSButton
            cmd = DirectCast(cmds(0), ISOFSButton)

            If cmd.Visible AndAlso cmd.Enabled Then
                cmd.PerformClick()
                e.Handled = True
            End If
        ElseIf e.KeyChar = GetKeyCharForLetter("p"c) Then 'Ctrl+P to print
            ' Print runs only when FlowsheetUpdateInProgress(False) returns False.
            If Not FlowsheetUpdateInProgress(False) Then
                cmdPrint.PerformClick()
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub frmFlowsheet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Resize events during load come before the tabs exist, so the refresh waits for
        ' FormLoadComplete.
        If FormLoadComplete Then
            RefreshCurrentTab(False)
        End If
    End Sub

    Protected Overrides Sub Form_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        MyBase.Form_Closing(sender, e)

        ' Puts back the admission that was active when the form opened, in case the user switched
        ' admissions here, and resets the user's zoom factor to 1.
        Infant.ActiveAdmission = Infant.Admissions.AdmissionById(ActiveAdmitIDUponEntering)
        NNM.NNMGlobals.CurrentUser.ZoomFactor = 1.0F
    End Sub

    Private Sub InitializeFlowsheet()


        fsDatePicker.Value = datePickerDate


        SetPatientLabels()
        HideInactiveTabs()

        ' The tube date pickers are given only the time part of the flowsheet's start and end
        ' times.
        dtStartTubes.Value = FlowsheetStartTime.ToStrISOTimeFmt
        dtEndTubes.Value = FlowsheetEndTime.ToStrISOTimeFmt

        'Set the default codes for the single select drop down menu
        SetupSingleSelectDropDown()
    End Sub

    Private Sub SetPatientLabels()
        lblPatientName.Text = Infant.FullName
        lblMRN.Text = Infant.MedicalRecordNumber
        ' The timeframe label and the title both use the flowsheet's start date and time, so they
        ' change whenever that start changes.
        lblTimeframe.Text = "24 Hours Start on " & FlowsheetStartDateTime.ToStrISODateFmt & " at " & FlowsheetStartDateTime.ToStrISOTimeFmt

        'Set the form title
        Me.Text = NNM.NNMConfig.NNMConfigItem("NursingFlowsheetTitle") & " for " & Infant.FullName & " - " & FlowsheetStartDateTime.ToStrISODateFmt & " - " & "MRN: " & Infant.MedicalRecordNumber & "   -  LOGGED IN USERID: " & NNM.NNMGlobals.CurrentUser.MedicalStaffID
        If NNM.NNMGlobals.CurrentUser.IsBreakGlassEnabled Then
            Me.Text = Me.Text & " - " & "BreakGlass Privileges Initiated"
        End If
    End Sub

    Public Sub SetupSingleSelectDropDown()
        ' Public so the code list can be rebuilt later. The columns are cleared first so a repeat
        ' call does not add duplicate columns.
        grdDropDown.Columns.Clear()

        grdDropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Code", "Code", GetType(System.String)))
        grdDropDown.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Description", "CodeDescription", GetType(System.String)))

        grdDropDown.DisplayColumns(0).Visible = True
        grdDropDown.DisplayColumns(1).Visible = True

        grdDropDown.ValueMember = "Code"
        grdDropDown.DisplayMember = "CodeDescription"

        'Get the full list of flowsheet codes
        grdDropDown.SetDataBinding(NursingFlowsheetCodes.GetAllFlowsheetCodes, "", True)
    End Sub

    Private Sub SetupFeedingMethodDropDown()
        grdDropDownFeedingMethod.Columns.Clear()

        grdDropDownFeedingMethod.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("MethodID", "FeedingMethodID", GetType(System.String)))
        grdDropDownFeedingMethod.Columns.Add(New C1.Win.C1TrueDBGrid.C1DataColumn("Method", "Description", GetType(System.String)))

        ' The ID column is hidden and ValueTranslate is on, so grid cells that store a
        ' FeedingMethodID show the matching Description instead.
        grdDropDownFeedingMethod.DisplayColumns(0).Visible = False
        grdDropDownFeedingMethod.DisplayColumns(1).Visible = True

        grdDropDownFeedingMethod.ValueMember = "FeedingMethodID"
        grdDropDownFeedingMethod.DisplayMember = "Description"
        grdDropDownFeedingMethod.ValueTranslate = True

        grdDropDownFeedingMethod.SetDataBinding(NursingFlowsheetCodes.GetFeedingMethods, "", True)
    End Sub

    Private Sub SetupTabs()
        BuildTabDefinitions()
        SetAllTabCaptions()
    End Sub

    Private Sub BuildTabDefinitions()
        tabDefinitions = FlowsheetTabDefinitions.TabDefinitions

        ' Each grid definition is filed under its tab, keyed by OrderWithinTab. A SortedList
        ' throws if two grids on one tab have the same OrderWithinTab, and the lowest key becomes
        ' Values(0).
        For Each ft As mdlTabDefinition In tabDefinitions
            'Add the associated grid definitions
            ft.GridDefinitions = New SortedList(Of Integer, mdlGridDefinition)
            For Each gd As mdlGridDefinition In FlowsheetGridDefinitions.gridDefinitions.Values
                If gd.FieldInt("TabID") = ft.FieldInt("TabID") Then
                    ft.GridDefinitions.Add(gd.FieldInt("OrderWithinTab"), gd)
                End If
            Next

            ' A user-defined tab has no designer page, so it must be created before SetupTab looks
            ' up the page by name.
            If ft.FieldBool("UserDefined") Then 'create the dynamic/user-defined flowsheet tab
                CreateUserDefinedTab(ft)
            End If

            SetupTab(ft)
        Next

        ' Set the tabs in the proper order
        Dim sortedTabs As New SortedDictionary(Of String, C1.Win.C1Command.C1DockingTabPage)
        For Each t As C1.Win.C1Command.C1DockingTabPage In tabFSTabs.TabPages
            Dim indx As Integer
            Dim key As String
            indx = DirectCast(t.Tag, mdlTabDefinition).FieldInt("SortOrder")
            ' The key is SortOrder padded to four digits, then the table name, so string order
            ' matches numeric order. For example, 3 and "NrsIVs" give "0003NrsIVs", which sorts
            ' before "0012...". The table name separates tabs with the same SortOrder.
            key = indx.ToString("0000")
            key = key & DirectCast(t.Tag, mdlTabDefinition).FieldStr("PrimaryTable")

            sortedTabs.Add(key, t)
        Next
        ' The tab pages are removed and added back in key order, because the collection itself
        ' cannot be sorted in place.
        tabFSTabs.TabPages.Clear()
        For Each kvp In sortedTabs
            tabFSTabs.TabPages.Add(kvp.Value)
        Next
    End Sub

    Private Sub SetupTab(ByVal ft As mdlTabDefinition)
        For Each t As C1.Win.C1Command.C1DockingTabPage In tabFSTabs.TabPages
            ' A page is linked to its definition only if the page is named "tab" followed by the
            ' definition's PrimaryTable. Only the first matching page is set up.
            If t.Name = "tab" & ft.FieldStr("PrimaryTable") Then
                t.Tag = ft

                SetupTabButtons(t)
                Return
            End If
        Next
    End Sub

    Private Sub SetupTabButtons(ByVal tp As C1.Win.C1Command.C1DockingTabPage)
        Dim def As mdlTabDefinition
        def = DirectCast(tp.Tag, mdlTabDefinition)


        ' Every grid on the tab gets its own buttons, found by name as the button prefix plus the
        ' grid's DBTableName. AssociatedGrid tells the shared click handlers which grid was
        ' clicked.
        For Each gridDef As mdlGridDefinition In def.GridDefinitions.Values
            Dim b() As Control

            b = tp.Controls.Find("cmdNew" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                ' Shortcut tooltips go only on the primary table's buttons, because the KeyPress
                ' shortcuts only look for those buttons.
                If gridDef.DBTableName = def.FieldStr("PrimaryTable") Then
                    tip.SetToolTip(DirectCast(b(0), ISOFSButton), "New (Ctrl + N)")
                End If
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf NewButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef

                ' Read-only users lose New, Revise and Stop IV. Save, Cancel, Show Revised and
                ' View Comments stay enabled.
                If SecurityLevel = NNM.UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                    DirectCast(b(0), ISOFSButton).Enabled = False
                End If
            End If

            b = tp.Controls.Find("cmdSave" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                If gridDef.DBTableName = def.FieldStr("PrimaryTable") Then
                    tip.SetToolTip(DirectCast(b(0), ISOFSButton), "Save (Ctrl + S)")
                End If
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf SaveButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef
            End If

            b = tp.Controls.Find("cmdRevise" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                If gridDef.DBTableName = def.FieldStr("PrimaryTable") Then
                    tip.SetToolTip(DirectCast(b(0), ISOFSButton), "Revise (Ctrl + R)")
                End If
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf ReviseButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef

                If SecurityLevel = NNM.UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                    DirectCast(b(0), ISOFSButton).Enabled = False
                End If
            End If

            b = tp.Controls.Find("cmdCancel" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                If gridDef.DBTableName = def.FieldStr("PrimaryTable") Then
                    tip.SetToolTip(DirectCast(b(0), ISOFSButton), "Cancel (Ctrl + Q)")
                End If
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf CancelButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef
            End If

            b = tp.Controls.Find("cmdShowRevised" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf ShowRevisionsButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef
            End If

            b = tp.Controls.Find("cmdViewComments" & gridDef.DBTableName, True)
            If b IsNot Nothing AndAlso b.Count > 0 Then
                AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf ViewCommentsButtonClicked
                DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef
            End If

            ' Only the NrsIVs grid has a Stop IV button, and its name has no table suffix.
            If gridDef.DBTableName = "NrsIVs" Then
                b = tp.Controls.Find("cmdStopIV", True)
                If b IsNot Nothing AndAlso b.Count > 0 Then
                    AddHandler DirectCast(b(0), ISOFSButton).Click, AddressOf StopIV
                    DirectCast(b(0), ISOFSButton).AssociatedGrid = gridDef
                End If

                If SecurityLevel = NNM.UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                    DirectCast(b(0), ISOFSButton).Enabled = False
                End If
            End If
        Next

    End Sub

    Private Sub CreateUserDefinedTab(ByVal ft As mdlTabDefinition)
        Dim tab As New C1.Win.C1Command.C1DockingTabPage

        ' The page is added and named before returning on the empty case below, so SetupTab can
        ' still find it by name.
        tabFSTabs.TabPages.Add(tab)
        tab.Name = "tab" & ft.FieldStr("PrimaryTable")
        tab.Tag = ft
        tab.Text = ft.FieldStr("Caption")

        If ft.GridDefinitions.Count = 0 Then
            'This can happen when another user has logged in and changed the structure of this tab
            'by adding a new grid.  Show a message stating the flowsheet is unavailable.  Close
            'this instance in a moment after clearing the grid definitions.
            MsgBox("Another user has changed the structure of the flowsheet since you logged in and the flowsheet cannot open at this time." & vbNewLine & vbNewLine & _
                         "Please try to open the flowsheet again to see the most recent changes.", MsgBoxStyle.OkOnly, "Flowsheet Refresh")
            ' After the form is closed, the column descriptions, grid definitions and data ranges
            ' are reloaded or cleared, so the next open reads the current structure. No group box
            ' is added here.
            cmdClose.PerformClick()
            ColumnDescriptions.SetupAndLoadColumnDescriptions()
            FlowsheetGridDefinitions.ClearDefinitions()
            NNM.NNMDataRangeChecking.SetupAndLoadDataRanges()
            Return
        End If

        Dim g As New ISOFSGroupbox
        ' A user-defined tab shows only its first grid, the one with the lowest OrderWithinTab.
        g.GridDef = ft.GridDefinitions.Values(0)
        tab.Controls.Add(g)
        g.Location = New Point(2, 3)
        ' Leaves a 2-pixel margin on the left, a 3-pixel margin on top and small margins
        ' elsewhere. The anchors on all four sides make the box grow with the tab.
        g.Height = tab.Height - 6
        g.Width = tab.Width - 4
        g.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
    End Sub

    Private Sub HideInactiveTabs()
        If Not FormLoadComplete Then Return

        For Each tab As C1.Win.C1Command.C1DockingTabPage In tabFSTabs.TabPages
            ' Whether a tab shows depends on its ActiveDateHistory, checked against the flowsheet
            ' start date, so changing the start date can show or hide tabs.
            If Not FlowsheetFunctions.FlowsheetFunctions.IsActive(DirectCast(tab.Tag, mdlTabDefinition).FieldStr("ActiveDateHistory"), FlowsheetStartDateTime) Then
                tab.TabVisible = False
            Else
                tab.TabVisible = True
            End If
        Next
    End Sub

    'Sets the captions of the tabs to also display the most recent time for that tab
    Private Sub SetAllTabCaptions()
        Dim sql As String
        ' TOP 1 with MAX always returns exactly one row per table, even with no matching data. In
        ' that case DataDateTime is NULL, and the caption loop relies on this single row.
        sql = "SELECT TOP 1 'REPLACETABLENAME' As TableName, Max(DataDate + DataTime) AS DataDateTime FROM REPLACETABLENAME "
        Dim unionSQL As String = ""
        Dim sqlEnd As String
        ' Each table gets the same filter: this organisation and patient, the current flowsheet
        ' time frame, and rows that are not revised.
        sqlEnd = " WHERE OrgID=" & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & _
                  FlowsheetTimeFrameSelect & " AND Revised = 0 "

        For Each tab As C1.Win.C1Command.C1DockingTabPage In tabFSTabs.TabPages
            If DirectCast(tab.Tag, mdlTabDefinition).FieldBool("ShowMostRecentTime") Then
                Dim table As String
                table = DirectCast(tab.Tag, mdlTabDefinition).FieldStr("PrimaryTable")

                ' O2View is left out of the query here, and the caption loop below must skip it
                ' too.
                If table = "O2View" Then
                    Continue For
                ElseIf table = "NrsIVEntries" Then 'Subtable that is joined to NrsIVs so the 'PatientID' field is different
                    ' IV entries are filtered through their parent NrsIVs rows. Only entries whose
                    ' parent IV belongs to this patient, falls in this time frame and is not
                    ' revised are counted.
                    unionSQL = CCM(unionSQL, sql.Replace("REPLACETABLENAME", DirectCast(tab.Tag, mdlTabDefinition).FieldStr("PrimaryTable")) & sqlEnd & " AND NrsIVsID IN (SELECT NrsIVsID FROM NrsIVs WHERE " &
                                                         "OrgID=" & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & FlowsheetTimeFrameSelect & " AND Revised = 0 )", " UNION ALL ")
                Else
                    unionSQL = CCM(unionSQL, sql.Replace("REPLACETABLENAME", DirectCast(tab.Tag, mdlTabDefinition).FieldStr("PrimaryTable")) & sqlEnd, " UNION ALL ")
                End If

            End If
        Next

        Dim dt As DataTable
        dt = Nothing
        ' A new tab's ShowMostRecentTime starts out 0 (mdlTabDefinition.CreateTab leaves it to the model's bit
        ' default), so there may be no tab to ask for.
        If unionSQL <> "" Then ICLADO.CreateAndFillDt(unionSQL, dt, Nothing)

        For Each tab As C1.Win.C1Command.C1DockingTabPage In tabFSTabs.TabPages
            If DirectCast(tab.Tag, mdlTabDefinition).FieldBool("ShowMostRecentTime") AndAlso DirectCast(tab.Tag, mdlTabDefinition).FieldStr("PrimaryTable") <> "O2View" Then
                ' Each tab that was queried finds its one row by TableName. Tabs that were not
                ' queried, or are O2View, get a plain caption.
                Dim row As DataRow = dt.Select("TableName = " & GenericADO.SQLStr(DirectCast(tab.Tag, mdlTabDefinition).FieldStr("PrimaryTable")))(0)
                If IsDBNull(row("DataDateTime")) Then
                    SetTabTime(tab, "")
                Else
                    SetTabTime(tab, GenericADO.DbTime(row("DataDateTime")).ToStrISOTimeFmt)
                End If
            Else
                SetTabTime(tab, "")
            End If
        Next
    End Sub

    Private Sub SetTabTime(ByVal tab As C1.Win.C1Command.C1DockingTabPage, ByVal newTime As String)
        If DirectCast(tab.Tag, mdlTabDefinition).FieldBool("ShowMostRecentTime") Then
            ' A literal "&" in the caption is doubled so it is not read as a mnemonic marker. For
            ' example, "I&O" with time 14:30 is shown as "I&O  14:30".
            tab.Text = DirectCast(tab.Tag, mdlTabDefinition).FieldStr("Caption").Replace("&", "&&") & "  " & newTime
        Else
            tab.Text = DirectCast(tab.Tag, mdlTabDefinition).FieldStr("Caption").Replace("&", "&&")
        End If
    End Sub

End Class
End Namespace
