' Refreshes the selected flowsheet tab and manages the edit buttons around its grids.
' RefreshCurrentTab first builds, re-creates or resizes every displayed grid inside its group box.
' It then makes a second pass that reloads data for top-level grids, redraws each grid and centres
' it. RefreshData handles two computed views, reloads the modelset, selects the last row, updates
' totals and refreshes any child grid. The button helpers find controls by "cmd" + action + table
' name and switch them between edit, display and all-disabled states. NewRoutine starts a new
' entry and leaves the buttons to its caller.
Imports C1.Win.C1TrueDBGrid
Imports Garvefen.NNM


Namespace Flowsheet
Partial Public Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu

    ''' <summary>
    ''' Reads the tab definition from the selected tab's Tag, so it works only on tabs built with a
    ''' definition. TabIsBeingRefreshed is set at the start and cleared after both passes. The first
    ''' pass only places and sizes grids and the second fills them, so every grid on the tab exists
    ''' before any parent refresh reaches its child grid.
    ''' </summary>
    Private Sub RefreshCurrentTab(alsoRefreshData As Boolean)

        Dim tabDef As mdlTabDefinition = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)

        With tabDef

            If tabDef Is Nothing Then
                Throw New Exception("Trying to RefreshCurrentTab on a tab without a definition - tab index " & tabFSTabs.SelectedIndex & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If


            TabIsBeingRefreshed = True

            ' Copies the dictionary values into a list so entries can be removed without changing
            ' the tab definition itself.
            Dim FSGridDefList As List(Of mdlGridDefinition) = .GridDefinitions.Values.ToList

            'remove the ones that are not to be displayed here
            For i = FSGridDefList.Count - 1 To 0 Step -1
                ' Walks backwards so RemoveAt does not shift unvisited items. With three items
                ' where index 1 is undisplayed, index 2 is checked, then 1 is removed, and index 0
                ' is still checked.
                If FSGridDefList(i).FieldBool("UnDisplayedTable") Then FSGridDefList.RemoveAt(i)
            Next

            For Each gridDef As mdlGridDefinition In FSGridDefList

                With gridDef

                    Dim uiGrid As FlowsheetGrid = .Grid
                    uiGrid.HideTooltip()

                    ' Group boxes are found by the naming rule "grp" + table name, directly on the
                    ' tab page for built-in tabs.
                    Dim uiParentTab As Control = tabFSTabs.SelectedTab.Controls("grp" & .DBTableName)

                    If tabDef.FieldBool("UserDefined") Then
                        ' On user-defined tabs the group boxes sit one level deeper, inside the
                        ' "IsoContainer" control.
                        uiParentTab = tabFSTabs.SelectedTab.Controls("IsoContainer").Controls("grp" & .DBTableName)
                    End If

                    ' The IV tab and the nursing care tab stack a parent grid over a child grid.
                    ' The shared helper sizes both group boxes, with the child definition taken
                    ' from the global definition list rather than from this tab.
                    If (tabDef.FieldStr("PrimaryTable") = "NrsIVEntries" AndAlso .DBTableName = "NrsIVs") OrElse (tabDef.FieldStr("PrimaryTable") = "NrsNursingCares" AndAlso .DBTableName = "NrsNursingCares") Then
                        Dim parentGroupBox As Control = uiParentTab
                        Dim childGridDef As mdlGridDefinition = Nothing
                        Dim childGroupBox As Control = Nothing
                        If tabDef.FieldStr("PrimaryTable") = "NrsIVEntries" Then
                            childGroupBox = tabFSTabs.SelectedTab.Controls("grpNrsIVEntries")
                            childGridDef = FlowsheetGridDefinitions.gridDefinitions("NrsIVEntries")
                        End If
                        If tabDef.FieldStr("PrimaryTable") = "NrsNursingCares" Then
                            childGroupBox = tabFSTabs.SelectedTab.Controls("grpNrsWounds")
                            childGridDef = FlowsheetGridDefinitions.gridDefinitions("NrsWounds")
                        End If
                        FlowsheetFunctions.FlowsheetFunctions.SetGroupboxSizesForMultiGridFlowsheetTabs(gridDef, parentGroupBox, childGridDef, childGroupBox, Me.FlowsheetStartDateTime)
                    End If


                    ' A multi-split grid whose split count no longer matches what the definition
                    ' yields for the current start time is rebuilt. After Grid is cleared, the
                    ' code reads it back and uses the result as a new grid. The old control is
                    ' removed from the group box by its "grd" name, and the ShowRevisions setting
                    ' is carried over.
                    If uiGrid.Splits.Count <> 1 AndAlso uiGrid.Splits.Count <> gridDef.SplitsForGridRendering(Me.FlowsheetStartDateTime).Count Then

                        Dim tmp As Boolean = uiGrid.ShowRevisions
                        gridDef.Grid = Nothing
                        uiGrid = gridDef.Grid
                        If uiParentTab.Controls.Find("grd" & gridDef.DBTableName, True).Count > 0 Then uiParentTab.Controls.Remove(uiParentTab.Controls.Find("grd" & gridDef.DBTableName, True)(0))

                        uiGrid.ShowRevisions = tmp
                    End If

                    Dim DoGridResize As Boolean = False

                    ' First placement of a grid instance. Comment controls, size limits, parent
                    ' form, tab order and event handlers are wired only here, so each grid
                    ' instance gets its handlers once.
                    If uiGrid.HasBeenBuiltAndAddedToForm = False Then
                        If gridDef.DBTableName = "NrsIntakes" AndAlso Not feedingLabelSet Then RefreshIntakesFeedingLabel()

                        ' The comments label is looked up only after a comments box is found. A
                        ' grid with a CommentsLabel therefore also has a CommentsBox, which
                        ' RefreshData relies on.
                        Dim txtComments() As Control = uiParentTab.Controls.Find("txtComments" & .DBTableName, False)
                        If txtComments IsNot Nothing AndAlso txtComments.Count > 0 Then
                            uiGrid.CommentsBox = DirectCast(txtComments(0), TextBox)
                            Dim lblComments() As Control = uiParentTab.Controls.Find("lbl" & .DBTableName & "Comments", False)
                            If lblComments IsNot Nothing AndAlso lblComments.Count > 0 Then
                                uiGrid.CommentsLabel = DirectCast(lblComments(0), Label)
                            End If
                        End If

                        DoGridResize = True

                        ' The grid's bounds are taken from the group box. A box 800 wide gives
                        ' MaxWidth 794.
                        uiGrid.MaxWidth = uiParentTab.Width - 6

                        If uiGrid.CommentsBox IsNot Nothing Then
                            ' The grid sits at Top 10 and must stop above the comments area. A
                            ' comments box at Top 300 gives MaxHeight 300 - 23 - 10 = 267; without
                            ' comments, a box 400 high gives 380.
                            uiGrid.MaxHeight = uiGrid.CommentsBox.Top - 23 - 10
                        Else
                            uiGrid.MaxHeight = uiParentTab.Height - 20
                        End If
                        'add the grid to the groupbox
                        uiParentTab.Controls.Add(uiGrid)
                        uiGrid.Top = 10

                        uiGrid.ParentFlowsheetForm = Me

                        SetTabOrderAfterGrid(uiGrid)

                        AddGridEventHandlers(uiGrid)

                    Else

                        ' An already built grid is resized only when the group box size implies
                        ' different limits, for example after the form was resized.
                        If uiGrid.MaxWidth <> uiParentTab.Width - 6 Then
                            uiGrid.MaxWidth = uiParentTab.Width - 6
                            DoGridResize = True
                        End If

                        ' Either mismatch triggers a recalculation. The comments-box rule wins
                        ' whenever a comments box exists.
                        If (uiGrid.CommentsBox IsNot Nothing AndAlso uiGrid.MaxHeight <> uiGrid.CommentsBox.Top - 23 - 10) OrElse uiGrid.MaxHeight <> uiParentTab.Height - 20 Then

                            If uiGrid.CommentsBox IsNot Nothing Then
                                uiGrid.MaxHeight = uiGrid.CommentsBox.Top - 23 - 10
                            Else
                                uiGrid.MaxHeight = uiParentTab.Height - 20
                            End If
                            DoGridResize = True
                        End If

                    End If

                    'resize grid to fit and remember it
                    If DoGridResize Then
                        ' ResizeGrid runs only for new grids or changed limits, which avoids
                        ' relaying out unchanged grids on every tab switch.
                        uiGrid.ResizeGrid()
                    End If

                End With 'gridDef

            Next gridDef


            For Each gridDef As mdlGridDefinition In FSGridDefList

                ' Only top-level grids load data. Child grids are filled through their parent's
                ' RefreshData so they follow the parent's selected row.
                If gridDef.ParentGridDef Is Nothing Then

                    If alsoRefreshData Then RefreshData(gridDef)

                End If

                gridDef.Grid.RedrawGrid()

                'set the horizontal offset to 0 so that horizontal scroll bars don't stay that way when translating between grids
                For i = 0 To gridDef.Grid.Splits.Count - 1
                    gridDef.Grid.Splits(i).HorizontalOffset = 0
                Next i

                ' Marks the grid as built, so the next refresh takes the resize branch instead of
                ' adding it to the form again.
                gridDef.Grid.HasBeenBuiltAndAddedToForm = True

                Dim uiParentTab As Control = tabFSTabs.SelectedTab.Controls("grp" & gridDef.DBTableName)

                If .FieldBool("UserDefined") Then
                    uiParentTab = tabFSTabs.SelectedTab.Controls("IsoContainer").Controls("grp" & gridDef.DBTableName)
                End If

                ' Centres the grid in its group box. A width of 800 and a grid of 600 give Left
                ' 100. The division yields a Double that is rounded to even on conversion, so
                ' 100.5 becomes 100.
                gridDef.Grid.Left = (uiParentTab.Width - gridDef.Grid.Width) / 2


            Next gridDef

        End With

        TabIsBeingRefreshed = False

    End Sub

    ''' <summary>
    ''' Connects the grid's events to this form's shared handlers. It is called once per grid
    ''' instance, from the first-build branch.
    ''' </summary>
    Private Sub AddGridEventHandlers(uiGrid As FlowsheetGrid)
        AddHandler uiGrid.RowColChange, AddressOf Me.FlowsheetGrid_RowColChange
        AddHandler uiGrid.BeforeColUpdate, AddressOf Me.FlowsheetGrid_BeforeColUpdate
        AddHandler uiGrid.ButtonClick, AddressOf Me.FlowsheetGrid_ButtonClick
        AddHandler uiGrid.KeyPress, AddressOf Me.FlowsheetGrid_KeyPress
    End Sub

    ''' <summary>
    ''' Places the comments box, then Save, then Cancel immediately after the grid in tab order,
    ''' keyed on the definition's "TableName" field. Missing controls are skipped without leaving a
    ''' gap. A grid at TabIndex 4 gives 5, 6 and 7, or Save 5 and Cancel 6 when there is no comments
    ''' box.
    ''' </summary>
    Private Sub SetTabOrderAfterGrid(uiGrid As FlowsheetGrid)
        Dim tmpTab As Integer = uiGrid.TabIndex + 1
        If uiGrid.CommentsBox IsNot Nothing Then
            uiGrid.CommentsBox.TabIndex = tmpTab
            tmpTab += 1
        End If
        If tabFSTabs.SelectedTab.Controls.Find("cmdSave" & uiGrid.Definition.FieldStr("TableName"), True).Count > 0 Then
            tabFSTabs.SelectedTab.Controls.Find("cmdSave" & uiGrid.Definition.FieldStr("TableName"), True)(0).TabIndex = tmpTab
            tmpTab += 1
        End If
        If tabFSTabs.SelectedTab.Controls.Find("cmdCancel" & uiGrid.Definition.FieldStr("TableName"), True).Count > 0 Then
            tabFSTabs.SelectedTab.Controls.Find("cmdCancel" & uiGrid.Definition.FieldStr("TableName"), True)(0).TabIndex = tmpTab
            tmpTab += 1
        End If
    End Sub


    Private Sub RefreshData(gridDef As mdlGridDefinition)

        ' IntakeTotals and O2View are computed views built from the infant and the flowsheet time
        ' range, not from a modelset. They return early, so row selection, tab time, totals and
        ' child refresh are all skipped.
        If gridDef.DBTableName = "IntakeTotals" Then
            gridDef.Grid.Data = New DataView(NrsIntakes.modIntakesFunctions.IntakeRunningTotals(Me.Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime))
            gridDef.Grid.RebindGrid()
            gridDef.Grid.RedrawGrid()
            Return
        End If

        If gridDef.DBTableName = "O2View" Then
            Dim tmp As DataView = New DataView(NrsO2.modNrsO2TherapyFunctions.O2ViewTable(gridDef, Me.Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime))
            ' Sorts the view by DataDateTime so the rows appear in time order whatever order the
            ' view table returns.
            tmp.Sort = "DataDateTime"
            gridDef.Grid.Data = tmp
            gridDef.Grid.RebindGrid()
            gridDef.Grid.RedrawGrid()
            Return
        End If

        'get latest rows of data
        If gridDef.Grid.Modelset Is Nothing Then
            ' A modelset is created the first time a grid loads. Later calls refresh the existing
            ' one for the selected time frame, which keeps the same object bound.
            gridDef.Grid.Modelset = GetNewModelsetForGrid(gridDef)
        Else
            gridDef.Grid.Modelset.RefreshModelset(Me.FlowsheetTimeFrameSelect)

            ' When the refresh returns no rows, any comments left over from the previous entry are
            ' cleared. The comments box is non-null here because a label is only assigned when a
            ' box was found.
            If gridDef.Grid.Modelset.Count = 0 Then
                If gridDef.Grid.CommentsLabel IsNot Nothing Then
                    gridDef.Grid.CommentsBox.Text = ""
                    gridDef.Grid.CommentsLabel.Text = "Comments for "
                End If
            End If
        End If

        gridDef.Grid.RebindGrid()
        gridDef.Grid.RedrawGrid()

        'setting the horizontal offset to 0 so that horizontal scroll bars don't stay that way when translating between grids
        For i = 0 To gridDef.Grid.Splits.Count - 1
            gridDef.Grid.Splits(i).HorizontalOffset = 0
        Next i

        'set row to the end of the data, wherever the end is. 

        If gridDef.Grid.Data.Count > 0 Then

            ' Selects the newest row. With 12 rows, Row becomes 11. Child grid refresh below reads
            ' the parent's CurrentEntry, so this must come first.
            gridDef.Grid.Row = gridDef.Grid.Data.Count - 1

            Dim tabDef As mdlTabDefinition = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)

            With tabDef

                If tabDef Is Nothing Then
                    Throw New Exception("Trying to RefreshData on a tab without a definition - tab index " & tabFSTabs.SelectedIndex & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If

                ' Only the tab's primary table sets the tab time. When both columns exist,
                ' StartTime is applied second and wins.
                If gridDef.DBTableName = .FieldStr("PrimaryTable") Then
                    If gridDef.Grid.Data.Table.Columns.Contains("DataTime") Then SetTabTime(tabFSTabs.SelectedTab, gridDef.Grid.Modelset.CurrentEntry.FieldDate("DataTime").ToStrISOTimeFmt)
                    If gridDef.Grid.Data.Table.Columns.Contains("StartTime") Then SetTabTime(tabFSTabs.SelectedTab, gridDef.Grid.Modelset.CurrentEntry.FieldDate("StartTime").ToStrISOTimeFmt)
                End If

            End With
        End If

        ' Running totals are recalculated for the output and IV tables after their data changes.
        Select Case gridDef.DBTableName
            Case "NrsOutputs" : NrsOutputs.modOutputFunctions.UpdateOutputTotals(Me, gridDef.Grid.Modelset)
            Case "NrsIVs" : NrsIVs.modIVsFunctions.UpdateFluidTotals(Me)
            Case "NrsIVEntries" : NrsIVs.modIVsFunctions.UpdateFluidTotals(Me)
        End Select

        ' Refreshes the child grid from the parent's selected row, then sets the child's buttons
        ' from the parent's state.
        If gridDef.ChildGridDef IsNot Nothing Then
            RefreshChildGridData(gridDef, gridDef.ChildGridDef)
            SetChildGridButtons(gridDef, gridDef.ChildGridDef)
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the child grid's data from the parent's current state. An empty parent produces a
    ''' modelset with no parent entry. Table names not listed here are only rebound.
    ''' </summary>
    Private Sub RefreshChildGridData(parentGridDef As mdlGridDefinition, childGridDef As mdlGridDefinition)
        Select Case childGridDef.DBTableName
            Case "NrsIVEntries"
                If parentGridDef.Grid.Data.Count = 0 Then
                    childGridDef.Grid.Modelset = New mstFlowsheetIVEntries(Me.Infant, childGridDef, Nothing)
                Else
                    ' IV entries follow the parent's CurrentEntry, which RefreshData has just
                    ' moved to the last row.
                    childGridDef.Grid.Modelset = New mstFlowsheetIVEntries(Me.Infant, childGridDef, parentGridDef.Grid.Modelset.CurrentEntry)
                End If

                Dim tabDef As mdlTabDefinition = DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition)

                With tabDef

                    If tabDef Is Nothing Then
                        Throw New Exception("Trying to RefreshData on a tab without a definition - tab index " & tabFSTabs.SelectedIndex & "   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                    End If

                    ' When IV entries are the tab's primary table, the tab time comes from the
                    ' newest child row. An empty child modelset leaves the tab time unchanged.
                    If childGridDef.DBTableName = .FieldStr("PrimaryTable") Then
                        If childGridDef.Grid.Data.Table.Columns.Contains("DataTime") AndAlso childGridDef.Grid.Modelset.Count > 0 Then
                            SetTabTime(tabFSTabs.SelectedTab, childGridDef.Grid.Modelset(childGridDef.Grid.Modelset.Count - 1).FieldDate("DataTime").ToStrISOTimeFmt)
                        End If
                    End If

                End With

            Case "NrsWounds"
                If parentGridDef.Grid.Data.Count = 0 Then
                    childGridDef.Grid.Modelset = New mstFlowsheetWounds(Me.Infant, childGridDef, Nothing)
                Else
                    ' Wounds are tied to the parent modelset's last entry by index, not to its
                    ' CurrentEntry.
                    childGridDef.Grid.Modelset = New mstFlowsheetWounds(Me.Infant, childGridDef, parentGridDef.Grid.Modelset(parentGridDef.Grid.Modelset.Count - 1))


                End If

            Case "IntakeTotals"

                childGridDef.Grid.Data = New DataView(NrsIntakes.modIntakesFunctions.IntakeRunningTotals(Me.Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime))


        End Select
        childGridDef.Grid.RebindGrid()
    End Sub

    ''' <summary>
    ''' Sets the child grid's buttons from the parent's state. Every path except a usable parent row
    ''' in display mode ends with all child buttons disabled. DisableAllButtons still leaves the
    ''' show-revisions button enabled.
    ''' </summary>
    Private Sub SetChildGridButtons(parentGridDef As mdlGridDefinition, childGridDef As mdlGridDefinition)
        If parentGridDef.Grid.Data.Count = 0 Then
            DisableAllButtons(childGridDef.Grid.Parent, childGridDef.DBTableName)
            Exit Sub
        End If

        ' A parent row in any mode other than display is being edited, and child changes are
        ' blocked until it is saved or cancelled.
        Select Case parentGridDef.Grid.DEMode
            Case Garvefen.NNM.modNNMForms.FormModeEnum.DisplayMode
                'if the parent row is revised - all of the buttons should be disabled on all of the child grids (already set when displaying the parent)
                If parentGridDef.Grid.Modelset.CurrentEntry.FieldBool("Revised") Then
                    DisableAllButtons(childGridDef.Grid.Parent, childGridDef.DBTableName)
                Else
                    'set the child grid buttons to display mode
                    SetButtonsToDisplayMode(childGridDef.Grid.Parent, childGridDef.DBTableName)

                    'if the NrsIVs row is stopped, disable the buttons on the child grid

                    If parentGridDef.DBTableName = "NrsIVs" AndAlso Not parentGridDef.Grid.Modelset.CurrentEntry.FieldIsNull("StopDate") Then
                        ' A stopped IV, meaning StopDate is not null, accepts no further entries.
                        DisableAllButtons(childGridDef.Grid.Parent, childGridDef.DBTableName)


                    ElseIf parentGridDef.DBTableName = "NrsIVs" AndAlso parentGridDef.Grid.Modelset.CurrentEntry.FieldStr("ComponentsDescription") = "" Then
                        'the parent is an IV Header without ivs added - disable the new iv button
                        DisableAllButtons(childGridDef.Grid.Parent, childGridDef.DBTableName)

                    End If

                End If


            Case Else
                'must be in edit mode, disable all of the buttons on the child grid
                DisableAllButtons(childGridDef.Grid.Parent, childGridDef.DBTableName)
        End Select

    End Sub

    ''' <summary>
    ''' Delegates to the shared factory with this form's infant and selected time frame.
    ''' </summary>
    Private Function GetNewModelsetForGrid(gridDef As mdlGridDefinition) As mstFlowsheet
        Return FlowsheetFunctions.FlowsheetFunctions.GetNewModelsetForGrid(Me.Infant, gridDef, Me.FlowsheetTimeFrameSelect)
    End Function

    Private Sub NewButtonClicked(sender As Object, e As System.EventArgs)

        ' The sender must be an ISOFSButton that is also a Control. When the routine returns
        ' False, the buttons stay as they were.
        If Not NewRoutine(DirectCast(sender, ISOFSButton).AssociatedGrid) Then Exit Sub

        'set buttons to edit mode
        Dim uiDBTableName As String = DirectCast(sender, ISOFSButton).AssociatedGrid.DBTableName
        ' Buttons are searched within the clicked button's own container, so only this grid's
        ' buttons change.
        SetButtonsToEditMode(DirectCast(sender, Control).Parent, uiDBTableName)

    End Sub

    Private Sub ReviseButtonClicked(sender As Object, e As System.EventArgs)
        If Not ReviseRoutine(DirectCast(sender, ISOFSButton).AssociatedGrid) Then Exit Sub

        'set buttons to edit mode
        Dim uiDBTableName As String = DirectCast(sender, ISOFSButton).AssociatedGrid.DBTableName
        ' Same button switch as for a new entry, applied only when ReviseRoutine returns True.
        SetButtonsToEditMode(DirectCast(sender, Control).Parent, uiDBTableName)
    End Sub


    Private Sub SaveButtonClicked(sender As Object, e As System.EventArgs)
        If Not SaveRoutine(DirectCast(sender, ISOFSButton).AssociatedGrid) Then Exit Sub

        'set buttons to display mode
        Dim uiDBTableName As String = DirectCast(sender, ISOFSButton).AssociatedGrid.DBTableName
        ' Returns this grid's buttons to display mode only after the save succeeds, so a failed
        ' save keeps Save and Cancel available.
        SetButtonsToDisplayMode(DirectCast(sender, Control).Parent, uiDBTableName)

    End Sub

    Private Sub CancelButtonClicked(sender As Object, e As System.EventArgs)
        If Not CancelRoutine(DirectCast(sender, ISOFSButton).AssociatedGrid) Then Exit Sub

        'set buttons to display mode
        Dim uiDBTableName As String = DirectCast(sender, ISOFSButton).AssociatedGrid.DBTableName
        ' Returns this grid's buttons to display mode only when CancelRoutine returns True.
        SetButtonsToDisplayMode(DirectCast(sender, Control).Parent, uiDBTableName)

    End Sub

    Private Sub ShowRevisionsButtonClicked(sender As Object, e As System.EventArgs)
        ' Passes the clicked button as well, so ShowRevised can act on the button itself.
        ShowRevised(DirectCast(sender, ISOFSButton).AssociatedGrid, DirectCast(sender, Button))

    End Sub

    Private Sub ViewCommentsButtonClicked(sender As Object, e As System.EventArgs)
        ' Opens the comments for the grid linked to the clicked button.
        ShowComments(DirectCast(sender, ISOFSButton).AssociatedGrid)

    End Sub

    ''' <summary>
    ''' Buttons are found by name with a recursive search, only the first match is used, and any
    ''' missing button is skipped. In edit mode only Save and Cancel stay enabled.
    ''' </summary>
    Public Sub SetButtonsToEditMode(parentContainer As Control, tableName As String)


        Dim tmp() As Control = parentContainer.Controls.Find("cmdNew" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdRevise" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdSave" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
        End If

        tmp = parentContainer.Controls.Find("cmdCancel" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
        End If

        tmp = parentContainer.Controls.Find("cmdShowRevised" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        If tableName = "NrsIVs" Then
            tmp = parentContainer.Controls.Find("cmdStopIV", True)
            If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
                tmp(0).Enabled = False
            End If
            ' Editing an IV header locks the IV entry grid. Its buttons are searched one level up,
            ' because the child group box is a sibling of this one.
            DisableAllButtons(parentContainer.Parent, "NrsIVEntries")

        End If

    End Sub

    Public Sub SetButtonsToDisplayMode(parentContainer As Control, tableName As String)

        Dim tmp() As Control = parentContainer.Controls.Find("cmdNew" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
            ' The button is first enabled, then disabled again for read-only users. It stays
            ' visible so its state reflects their privilege.
            If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                'can't do new because there is a read only level - leave button visible but disabled
                DirectCast(tmp(0), ISOFSButton).Enabled = False
            End If

        End If

        tmp = parentContainer.Controls.Find("cmdRevise" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
            If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                'can't revise because there is a read only level - leave button visible but disabled
                DirectCast(tmp(0), ISOFSButton).Enabled = False
            End If
        End If

        tmp = parentContainer.Controls.Find("cmdSave" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdCancel" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        ' Show-revisions is usable again once no edit is open.
        tmp = parentContainer.Controls.Find("cmdShowRevised" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
        End If

        If tableName = "NrsIVs" Then
            tmp = parentContainer.Controls.Find("cmdStopIV", True)
            If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
                ' Stop IV is available again in display mode, and SetChildGridButtons still
                ' decides the IV entry buttons.
                tmp(0).Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blocks all actions for a table but keeps show-revisions enabled, so history stays viewable
    ''' on revised, stopped or empty parents.
    ''' </summary>
    Public Sub DisableAllButtons(parentContainer As Control, tableName As String)
        Dim tmp() As Control = parentContainer.Controls.Find("cmdNew" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdRevise" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdSave" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdCancel" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = False
        End If

        tmp = parentContainer.Controls.Find("cmdShowRevised" & tableName, True)
        If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
            tmp(0).Enabled = True
        End If

        If tableName = "NrsIVs" Then
            tmp = parentContainer.Controls.Find("cmdStopIV", True)
            If tmp IsNot Nothing AndAlso tmp.Count > 0 Then
                tmp(0).Enabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Starts a new entry, or a revision when isRevise is True, on the given grid. It returns False
    ''' without changes when another update is in progress, and True once the entry exists. Button
    ''' state is left to the caller.
    ''' </summary>
    Friend Function NewRoutine(gridDef As mdlGridDefinition, Optional isRevise As Boolean = False) As Boolean

        If FlowsheetUpdateInProgress(False) Then Return False

        'change edit mode - must be before add entry because add entry sets the row to the end and calls currententrychanged, and the buttons should be set to new
        DEMode = modNNMForms.FormModeEnum.NewEntryMode

        'create new entry and set it as the currententry
        gridDef.Grid.Modelset.NewEntry(Me.CurrentWorkingDateTime.Date, isRevise, gridDef.Grid.Row)

        ' Runs against the new CurrentEntry, after NewEntry has created it.
        ReloadFSCodesIfNeeded(gridDef.Grid.Modelset.CurrentEntry)

        gridDef.Grid.DEMode = modNNMForms.FormModeEnum.NewEntryMode

        'set the current grid
        currentGrid = gridDef.Grid

        'buttons are handled by the caller

        If gridDef.ChildGridDef IsNot Nothing Then DisableAllButtons(gridDef.ChildGridDef.Grid.Parent, gridDef.ChildGridDef.DBTableName)

        ' The child grid and the bottom buttons are disabled so nothing else starts while the
        ' entry is open.
        Me.Disable_Bottom_Buttons()

        ' The monitor import opens only when monitors are enabled in config, shown for this
        ' infant, mapped for this table and set to open for new entries.
        If NNMConfig.NNMConfigItem("GarvefenMonitors") AndAlso Me.Infant.ShowMonitorsInterface AndAlso NNMInterfaceMonitorTranslateItems.GetTranslateTable(gridDef.DBTableName).Count <> 0 AndAlso NNMConfig.NNMConfigItem("GarvefenMonitorsAutomaticallyOpenForNewEntries") Then
            ' For a revision, the import also requires the separate revision setting.
            If Not isRevise OrElse NNMConfig.NNMConfigItem("GarvefenMonitorsAutomaticallyOnRevisions") Then ShowMonitorImport()
        End If

        ' A new intakes row that already carries a DietID has some of its fields locked for that
        ' diet.
        If currentGrid.Definition.DBTableName = "NrsIntakes" AndAlso GenericADO.DbStr(currentGrid.Data.Item(currentGrid.Row).Item("DietID")) <> "" Then
            SetupIntakesGridLockedFields(GenericADO.DbStr(currentGrid.Data.Item(currentGrid.Row).Item("DietID")))
        End If



        Return True

    End Function


End Class
End Namespace
