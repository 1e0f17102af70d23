Imports Garvefen.Flowsheet.NrsNursingCares

Namespace Flowsheet
Partial Public Class frmFlowsheet
    Inherits NNM.frmNNMPtBase
    Implements NNM.ISupportsClinicalDataMenu

    Private WithEvents currentGrid As FlowsheetGrid

#Region "Commit/Cancel/Validate functionality"

    ''' <summary>Revise 'def's current routine.</summary>
    Friend Function ReviseRoutine(ByVal gridDef As mdlGridDefinition) As Boolean

        ' Nothing is revised while another flowsheet update is running.
        If FlowsheetUpdateInProgress(False) Then Return False

        ' A revision works on the grid's selected row. If no model exists for that row, it returns
        ' False without a message.
        Dim entryAsFS As mdlFlowsheet = gridDef.Grid.Modelset.Item(gridDef.Grid.Row)
        If entryAsFS Is Nothing Then
            Return False
        End If

        'See if the entry has already been revised.
        If entryAsFS.FieldBool("Revised") Then
            MsgBox("The selected entry has already been revised.", MsgBoxStyle.OkOnly, "Error")
            Return False
        End If

        'Check to see if this user is allowed to revise the selected entry
        Dim ruleDbValue As FlowsheetRevisionLimitStrategy = CType(gridDef.Grid.Definition.FieldInt("RevisionLimitStrategy"), FlowsheetRevisionLimitStrategy)
        ' The rule comes from the grid definition. Any strategy other than the two below allows
        ' everyone to revise.
        Select Case ruleDbValue
            Case FlowsheetRevisionLimitStrategy.OnlyMyStaffType
                'Check to see that the user (or someone with same staff type) entered the row
                Dim rowUpdatedBy As String = entryAsFS.FieldStr("UpdatedBy")
                Dim staffTypeFromDB As String = NNMMedStaff.GetStaffType(rowUpdatedBy)
                ' The staff type of the user who last updated the row is compared with the current
                ' user's staff type, so any colleague of the same type may revise.
                If NNM.NNMGlobals.CurrentUser.StaffTypeID <> staffTypeFromDB Then
                    MsgBox("Revision of this entry is not allowed.  On the " & gridDef.Grid.Definition.FieldStr("Caption") & " flowsheet you are " _
                       & "only allowed to revise entries made by users with your staff type." & vbCrLf & vbCrLf & "User ID " & rowUpdatedBy & " has staff type: " _
                       & NNMMedStaff.GetStaffTypeDescription(rowUpdatedBy) & ".  Your staff type is: " & NNM.NNMGlobals.CurrentUser.StaffCategoryDescription _
                       & ".", MsgBoxStyle.OkOnly, "Revision not allowed")
                    Return False
                End If
            Case FlowsheetRevisionLimitStrategy.OnlyMyOwn
                'Check to see that the user entered the row
                Dim rowUpdatedBy As String = entryAsFS.FieldStr("UpdatedBy")
                If NNM.NNMGlobals.CurrentUser.MedicalStaffID <> rowUpdatedBy Then
                    MsgBox("Revision of this entry is not allowed.  On the " & gridDef.Grid.Definition.FieldStr("Caption") & " flowsheet you are " _
                       & "only allowed to revise entries that you have made.", MsgBoxStyle.OkOnly, "Revision not allowed")
                    Return False
                End If
            Case Else
                'Do nothing.  No checking is required.
        End Select

        'On all Vitals1 entries with O2, we need to check if the entry contains RT data, and if so prevent the revision of that entry, regardless of Revision Strategy.
        If entryAsFS.TableName = "NrsVitals" Then
            If entryAsFS.FieldStr("O2Mode") <> "" Then
                Dim vitals2Entry As mdlFlowsheetVitals2 = CType(entryAsFS, mdlFlowsheetVitals2)
                vitals2Entry.LoadO2(vitals2Entry.O2GridDef)
                If vitals2Entry.o2Record.HasRTData(FlowsheetStartDateTime()) Then
                    'See if the current user is an RT
                    If NNM.NNMGlobals.CurrentUser.StaffTypeID <> "rt" Then
                        MsgBox("You cannot revise this entry because it contains RT data and you are not a respiratory therapist.", MsgBoxStyle.OkOnly, "Revision not allowed")
                        Return False
                    End If
                End If
            End If
        End If

        'Create the revision row.
        If NewRoutine(gridDef, True) = False Then
            Return False
        End If

        'Enable editing of fields that can be changed in a revision, disable and re-attach the others.
        If currentGrid.Definition.DBTableName = "NrsIntakes" Then SetupIntakesGridLockedFields(GenericADO.DbStr(currentGrid.Data.Item(currentGrid.Row)("DietID")))

        Return True

    End Function

    ''' <summary>Save 'gridDef's current form state back to the database</summary>
    Friend Function SaveRoutine(ByVal gridDef As mdlGridDefinition) As Boolean

        ' Nothing converts to False here, so a save requested in display mode reports failure
        ' without touching the grid or the database.
        If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then Return Nothing

        'Save the entry to the database.
        gridDef.Grid.EditActive = False
        Dim fsModelSet As mstFlowsheet = gridDef.Grid.Modelset
        Dim currentFSEntry As mdlFlowsheet = fsModelSet.CurrentEntry

        'Issue where NrRenges 2 and 3 may still contain empty strings - deals with selecting field and typing Delete, or inputting empty string into field.
        If currentFSEntry.FieldExists("DataTime") AndAlso Not (currentFSEntry.FieldIsNull("DataTime")) AndAlso currentFSEntry.FieldStr("DataTime") = "" Then
            currentFSEntry.Item("DataTime") = DBNull.Value
        End If
        If currentFSEntry.FieldExists("StartTime") AndAlso Not (currentFSEntry.FieldIsNull("StartTime")) AndAlso currentFSEntry.FieldStr("StartTime") = "" Then
            currentFSEntry.Item("StartTime") = DBNull.Value
        End If
        If currentFSEntry.FieldExists("StopTime") AndAlso Not (currentFSEntry.FieldIsNull("StopTime")) AndAlso currentFSEntry.FieldStr("StopTime") = "" Then
            currentFSEntry.Item("StopTime") = DBNull.Value
        End If

        'Update the timeless date field(s) on the entry.
        If fsModelSet.CurrentEntry.FieldExists("DataDate") Then
            'Ensure that DataTime is not null (RT VBG)
            If fsModelSet.CurrentEntry.FieldExists("DataTime") AndAlso fsModelSet.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                fsModelSet.CurrentEntry.SetError("Time is required")
                MsgBox(fsModelSet.CurrentEntry.Err.Description, MsgBoxStyle.Exclamation, fsModelSet.CurrentEntry.Err.Title)
                Return False
            End If

            'Normal revision/save: use DataTime field if it is later on the same day as 
            'FlowsheetStartDate.  Otherwise, use FlowsheetStartDate + 1
            ' (basic assumption being that if an entry is created through the IV entries
            ' tab, even if the user designates a time after the FlowsheetStartTime, the
            ' entry still belongs on the new day's flowsheet)
            If fsModelSet.CurrentEntry.FieldDate("DataTime") >= FlowsheetStartTime Then
                fsModelSet.CurrentEntry.Item("DataDate") = FlowsheetStartDateTime.Date
            Else
                fsModelSet.CurrentEntry.Item("DataDate") = FlowsheetStartDateTime.Date.AddDays(1)
            End If

        End If
        If fsModelSet.CurrentEntry.FieldExists("StartDate") Then
            'Ensure that StartTime is not null (RT VBG)
            If fsModelSet.CurrentEntry.FieldExists("StartTime") AndAlso fsModelSet.CurrentEntry.FieldIsNullOrEmpty("StartTime") Then
                fsModelSet.CurrentEntry.SetError("Start Time is required")
                MsgBox(fsModelSet.CurrentEntry.Err.Description, MsgBoxStyle.Exclamation, fsModelSet.CurrentEntry.Err.Title)
                Return False
            End If

            If fsModelSet.CurrentEntry.FieldDate("StartTime") >= FlowsheetStartTime Then
                fsModelSet.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date
            Else
                fsModelSet.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date.AddDays(1)
            End If
        End If
        If fsModelSet.CurrentEntry.FieldExists("StopDate") AndAlso fsModelSet.CurrentEntry.FieldIsNull("StopTime") = False Then
            If fsModelSet.CurrentEntry.FieldDate("StopTime") >= FlowsheetStartTime Then
                fsModelSet.CurrentEntry.Item("StopDate") = FlowsheetStartDateTime.Date
            Else
                fsModelSet.CurrentEntry.Item("StopDate") = FlowsheetStartDateTime.Date.AddDays(1)
            End If
        End If

        'Find out if we need to run an envChange trigger
        If fsModelSet.CurrentEntry.FieldExists("TempEnvID") AndAlso fsModelSet.CurrentEntry.FieldStr("TempEnvID") <> "" Then
            ' The flag stays True when no earlier entry in the loaded set settles the question.
            ' Then the database lookup below decides, and that lookup can also see entries outside
            ' this day's set.
            Dim entryNeedsTriggerRun As Boolean = True 'Assume that no switch is happening
            If fsModelSet.Count = 1 Then
                entryNeedsTriggerRun = True
            Else
                ' The loop starts at Count - 2, so the entry at the last index is never compared.
                ' It walks backwards and stops at the first earlier unrevised entry with an
                ' environment.
                For curIndex As Integer = fsModelSet.Count - 2 To 0 Step -1
                    Dim previousEntry As mdlFlowsheet = fsModelSet.Item(curIndex)
                    'Replace O2 envChange triggers if the current entry has an Environment and the lastEntry does not, and has the same datetime
                    If previousEntry.FieldDate("DataDateTime") < fsModelSet.CurrentEntry.FieldDate("DataDateTime") And Not previousEntry.FieldBool("Revised") Then
                        If previousEntry.FieldStr("InternalTempEnvID") <> "" Then
                            'So the last entry is not empty, we have a valid entry to compare with.  If the last entry is a revision of our current entry (revising it, changing aspects of it)
                            'then no need for a trigger.  If it is not then there may be a need for a trigger, so determine if we need it. OR IF IT IS NOT, but has the same time, then set it to force running a trigger.
                            If fsModelSet.CurrentEntry.mdlBeingRevised Is Nothing OrElse fsModelSet.CurrentEntry.mdlBeingRevised.FieldStr("NrsVitals1ID") <> fsModelSet.Item(curIndex).FieldStr("NrsVitals1ID") Then
                                entryNeedsTriggerRun = False 'We actually do not know for sure yet.  Assume false until we compare the first polar entry earlier in time
                                If fsModelSet.CurrentEntry.FieldStr("InternalTempEnvID") <> fsModelSet.Item(curIndex).FieldStr("InternalTempEnvID") Then
                                    ' These casts assume every entry carrying TempEnvID is a
                                    ' mdlFlowsheetVitals1. Any other entry type throws here.
                                    CType(fsModelSet.CurrentEntry, mdlFlowsheetVitals1).EnvChangeTriggerNeedsRun = True
                                Else
                                    CType(fsModelSet.CurrentEntry, mdlFlowsheetVitals1).EnvChangeTriggerNeedsRun = False
                                End If
                                Exit For
                            End If
                        End If
                    End If
                Next curIndex
            End If
            If entryNeedsTriggerRun Then
                'Determine if the user is switching Environment.  If so then if the last Vitals1 entry with an Environment has a different TempEnvID (or one exists but the last Vitals1 has no environment selected, then run the trigger.)
                'Get the last Vitals1 entry with an Environment for this patient prior to the current entry's DateTime.
                Dim lastEntryWithEnv As String = GenericADO.DbStr(ICLADO.ExecScalar("SELECT TOP 1 InternalTempEnvID FROM NrsVitals1 WHERE OrgID=" & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND Revised = 0 " & _
                 " AND DataDate + DataTime <= " & GenericADO.SQLDateTime(fsModelSet.CurrentEntry.FieldDate("DataDateTime"), True) & " AND InternalTempEnvID IS NOT NULL AND InternalTempEnvID <> '' ORDER BY DataDate DESC, DataTime DESC", Nothing, False))
                If lastEntryWithEnv <> fsModelSet.CurrentEntry.FieldStr("InternalTempEnvID") Then
                    CType(fsModelSet.CurrentEntry, mdlFlowsheetVitals1).EnvChangeTriggerNeedsRun = True
                Else
                    CType(fsModelSet.CurrentEntry, mdlFlowsheetVitals1).EnvChangeTriggerNeedsRun = False
                End If
            End If
        End If

        If gridDef.DBTableName = "NrsIntakes" Then
            'Issue where a Tube Feed exists inside a feeding method in Intkes whose name has been changed in the master table.  Allow for saving on old named Feeding methods
            'This section will check to see if the methodID is a valid Methods AND that the description of an Entry in the Method is also not present.

            Dim foundMethodMatch As Boolean = False
            ' MethodID is matched on the ID first. If that fails, it is matched on the
            ' description, so an entry that still holds a method's old text is saved with its ID.
            ' If neither matches, MethodID is saved unchanged.
            For Each row As DataRowView In CType(grdDropDownFeedingMethod.DataSource, DataView)
                If row("FeedingMethodID").ToString = fsModelSet.CurrentEntry.FieldStr("MethodID") Then foundMethodMatch = True : Exit For
            Next

            'Couldnt find a match for the type of Feeding Method.  Now compare with comboboxDescription
            If foundMethodMatch = False Then
                For Each row As DataRowView In CType(grdDropDownFeedingMethod.DataSource, DataView)
                    If row("Description").ToString = fsModelSet.CurrentEntry.FieldStr("MethodID") Then
                        fsModelSet.CurrentEntry!MethodID = row("FeedingMethodID")
                        Exit For
                    End If
                Next
            End If
        End If

        If fsModelSet.CurrentEntry.ValidateEntryForCommit() Then
            If fsModelSet.CurrentEntry.Commit() Then
                ' Both the form and the grid leave data-entry mode before the buttons are
                ' re-enabled, because the other routines test the form's DEMode.
                DEMode = Garvefen.NNM.modNNMForms.FormModeEnum.DisplayMode
                gridDef.Grid.DEMode = Garvefen.NNM.modNNMForms.FormModeEnum.DisplayMode
                'If this is the first save of a Discharge Wound on NursingCares record
                'the user must have the opportunity to say if they want to copy the
                'wound to the Flowsheet Events or the Flowsheet Progress Note tab
                If gridDef.DBTableName = "NrsNursingCares" Then
                    ' Wounds are offered for copying only after a successful commit.
                    PromptToCopyWounds(fsModelSet.CurrentEntry, fsModelSet)
                End If

                Enable_Bottom_Buttons()

                'Refresh the data for this grid. Rebind the grids on this page 'if it's the current page'. For efficiency reasons.
                RefreshData(gridDef)
                gridDef.Grid.RebindGrid()

                If gridDef.Grid.Data.Count > 0 Then
                    ' The last row is selected after a save. The tab time is only updated when
                    ' this grid holds the tab's primary table.
                    gridDef.Grid.Row = gridDef.Grid.Data.Count - 1
                    Dim displayDateTime As String = ""
                    If DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition).FieldStr("PrimaryTable") = gridDef.DBTableName Then
                        displayDateTime = gridDef.Grid.Modelset.CurrentEntry.FieldDate("DataDateTime").ToStrISOTimeFmt
                        Select Case gridDef.DBTableName
                            Case "NrsIVEntries"
                                ' For IV entries, the tab time is the latest unrevised entry
                                ' belonging to an unrevised IV in this time frame, not the time of
                                ' the row just saved.
                                displayDateTime = GenericADO.DbDateTime(ICLADO.ExecScalar("SELECT Max(DataDate + DataTime) AS DataDateTime FROM  NrsIVEntries WHERE OrgID=" & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & Me.FlowsheetTimeFrameSelect & " AND Revised = 0 " & _
                                                   " AND NrsIVsID IN (SELECT NrsIVsID FROM NrsIVs WHERE OrgID=" & GenericADO.SQLStr(Infant.OrgID) & " AND PatientID = " & GenericADO.SQLInt(Infant.PatientID) & Me.FlowsheetTimeFrameSelect & " AND Revised = 0 )", Nothing, False)).ToStrISOTimeFmt
                                SetTabTime(tabFSTabs.SelectedTab, displayDateTime)
                            Case "NrsVitals"
                                If gridDef.Grid.Modelset.CurrentEntry.FieldStr("O2Mode") <> "" AndAlso NNM.NNMGlobals.CurrentUser.StaffTypeID.ToLower = "rt" Then
                                    ' When an RT saves vitals with O2, every tab caption is
                                    ' refreshed rather than just this tab's time.
                                    SetAllTabCaptions()
                                Else
                                    SetTabTime(tabFSTabs.SelectedTab, displayDateTime)
                                End If
                            Case Else
                                SetTabTime(tabFSTabs.SelectedTab, displayDateTime)
                        End Select
                    End If
                End If
                currentGrid = Nothing
                Return True
            Else
                'Commit failed
                If fsModelSet.CurrentEntry.Err IsNot Nothing Then
                    'Actual error message
                    MsgBox(fsModelSet.CurrentEntry.Err.Description, MsgBoxStyle.Exclamation, fsModelSet.CurrentEntry.Err.Title)
                    ' On a timeout the entry stays in edit mode and False is returned, so the user
                    ' can retry without losing the data.
                    If fsModelSet.CurrentEntry.Err.Title.ToLower.Contains("timeout") Then
                        Return False
                    End If
                Else
                    'Unknown error - no error message set
                    MsgBox("There was an unexpected problem with saving this data to the database.  Your save was cancelled and you must re-enter the data.  The screen will now refresh.", MsgBoxStyle.Exclamation, "Data Save Error")
                End If

                ' Any other commit failure cancels the entry by clicking the tab's button named
                ' "cmdCancel" followed by the table name. This returns True because the form has
                ' left edit mode.
                Dim cancelButtons() As Control = tabFSTabs.SelectedTab.Controls.Find("cmdCancel" & gridDef.DBTableName, True)
                If cancelButtons IsNot Nothing AndAlso cancelButtons.Count > 0 Then
                    DirectCast(cancelButtons(0), ISOFSButton).PerformClick()
                    Return True
                Else
                    MsgBox("There was an unexpected problem with saving this data to the database.  Your save was cancelled and you must re-enter the data.  The screen will now close.", MsgBoxStyle.Exclamation, "Data Save Error")
                    ' If no such cancel button exists, the form is closed and execution falls
                    ' through to Return False.
                    Me.Close()
                End If
            End If
        Else
            'Validation failed
            If fsModelSet.CurrentEntry.HasError Then
                'Error message is set
                MsgBox(fsModelSet.CurrentEntry.Err.Description, MsgBoxStyle.Exclamation, fsModelSet.CurrentEntry.Err.Title)
                Return False 'Don't want them to proceed
            Else
                'No error message set
                Throw New Exception("Validation failed for an unknown reason.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
            End If
        End If

        Return False
    End Function

    ''' <summary>Cancel 'gridDef's current form state and return 'gridDef' to display mode</summary>
    Friend Function CancelRoutine(ByVal gridDef As mdlGridDefinition) As Boolean
        ' Cancelling in display mode returns False and does nothing.
        If DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then Return Nothing
        'Set the grid into display mode
        gridDef.Grid.DEMode = Garvefen.NNM.modNNMForms.FormModeEnum.DisplayMode
        ' The grid is moved to the first column and the pending entry is dropped before the form
        ' leaves edit mode.
        gridDef.Grid.Col = 0
        gridDef.Grid.Modelset.CancelEntry()
        DEMode = Garvefen.NNM.modNNMForms.FormModeEnum.DisplayMode

        'Refresh the data for this grid (revision lines no longer visible)
        'Rebind the grids on this page 'if it's the current page'.  For efficiency reasons.
        RefreshData(gridDef)
        gridDef.Grid.RebindGrid()

        'Set the last record as active record
        If gridDef.Grid.Data.Count > 0 Then gridDef.Grid.Row = gridDef.Grid.Data.Count - 1

        ' Clearing currentGrid releases its events until another grid enters edit mode.
        currentGrid = Nothing

        Enable_Bottom_Buttons()
        Return True
    End Function

    ''' <summary>Show/hide revised information in 'gridDef's grid</summary>
    Private Function ShowRevised(ByVal gridDef As mdlGridDefinition, ByVal buttonClicked As Button) As Boolean

        If FlowsheetUpdateInProgress(False) Then Return False

        Dim grid As FlowsheetGrid = gridDef.Grid
        ' Each call flips the setting, so the button text below must be set after the toggle to
        ' match the new state.
        grid.ShowRevisions = Not grid.ShowRevisions

        'Refresh the data for this grid
        'Rebind the grids on this page 'if it's the current page'.  For efficiency reasons.
        RefreshData(gridDef)

        'Toggle the buttons' text
        If gridDef.DBTableName = "NrsIVs" Then
            If grid.ShowRevisions Then
                buttonClicked.Text = "Show Active"
            Else
                buttonClicked.Text = "Show All"
            End If
        Else
            If grid.ShowRevisions Then
                buttonClicked.Text = "Hide Revised"
            Else
                buttonClicked.Text = "Show Revised"
            End If
        End If

        Return True
    End Function

    ''' <summary>Show flowsheet comments for the current tab/day</summary>
    Private Sub ShowComments(ByVal gridDef As mdlGridDefinition)
        ' The dialog is disposed when it closes because it is created in a Using block.
        Using comments As New frmFlowsheetComments(gridDef.DBTableName, Infant, FlowsheetTimeFrameSelect, FlowsheetStartDateTime, _
         FlowsheetGridDefinitions.gridDefinitions)
            comments.ShowDialog()
        End Using
    End Sub

    Private Sub Disable_Bottom_Buttons()
        cmdPreviousDay.Enabled = False
        cmdNextDay.Enabled = False
        ' When the monitors interface is on, cmdInterface stays enabled and only the monitors menu
        ' item stays usable during editing. Otherwise, the whole interface button is disabled.
        If NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors") Then
            For Each curMM As MenuItem In mnuInterface.MenuItems
                If curMM Is mnuInterfaceMonitors Then
                    curMM.Enabled = True
                Else
                    curMM.Enabled = False
                End If
            Next
        Else
            cmdInterface.Enabled = False
        End If
        cmdPrint.Enabled = False
        fsDatePicker.Enabled = False
        ' Visibility depends only on configuration, so Disable and Enable set it the same way.
        If (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMDM")) OrElse _
                                         (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors")) Then
            cmdInterface.Visible = True
        Else
            cmdInterface.Visible = False
        End If
        RibbonMenu1.Enabled = False
    End Sub

    Private Sub Enable_Bottom_Buttons()
        'Enable the states of the bottom buttons
        cmdPreviousDay.Enabled = True
        cmdNextDay.Enabled = True
        ' cmdInterface is always enabled here. Whether the user can see it is decided by the
        ' visibility check below.
        cmdInterface.Enabled = True
        If NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors") Then
            For Each curMM As MenuItem In mnuInterface.MenuItems
                curMM.Enabled = True
            Next
        End If
        cmdPrint.Enabled = True
        fsDatePicker.Enabled = True
        If (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMDM")) OrElse _
               (NNM.NNMConfig.NNMConfigItem("UseGarvefenInterface") AndAlso NNM.NNMConfig.NNMConfigItem("GarvefenMonitors")) Then
            cmdInterface.Visible = True
        Else
            cmdInterface.Visible = False
        End If
        RibbonMenu1.Enabled = True
    End Sub


#End Region

#Region "Bottom Buttons"

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Help is chosen by the selected tab's primary table. Unknown tables open the common
        ' features page.
        Select Case DirectCast(tabFSTabs.SelectedTab.Tag, mdlTabDefinition).FieldStr("PrimaryTable")
            Case "NrsIVEntries"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_IVs_Tab.htm")
            Case "NrsVitals1"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Vitals_1_Tab.htm")
            Case "O2View"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_O2_Therapy_View_Tab.htm")
            Case "NrsVitals"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Vitals_Tab.htm")
            Case "NrsMonitors"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Monitors_Tab.htm")
            Case "NrsNursingCares"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Nursing_Care_Tab.htm")
            Case "NrsIntakes"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Intake_Tab.htm")
            Case "NrsABs"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_ABs_Tab.htm")
            Case "NrsOutputs"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Output_Tab.htm")
            Case "NrsAssessCVResps"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Assess1_Tab.htm")
            Case "NrsAssessments"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Assess2_Tab.htm")
            Case "NrsEnvironments"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Environment_Tab.htm")
            Case "NrsParentCares"
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Parent_Interaction_Tab.htm")
            Case Else
                NNM.NNMMisc.ShowNNMHelp(Me, "Nursing_Flowsheet_Common_Features.htm")
        End Select

    End Sub

    Private Sub cmdPreviousDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreviousDay.Click
        If FlowsheetUpdateInProgress(False) Then Return
        ' The check uses the end of the flowsheet day minus one day, so the previous day is
        ' allowed while any part of it is on or after the birth date.
        Dim prevDay As DateTime = FlowsheetEndDateTime.AddDays(-1)
        If prevDay < Infant.BirthDate Then
            MsgBox("You cannot view flowsheets earlier than the birth day of the patient", MsgBoxStyle.OkOnly, "")
            Return
        End If
        ' The day is changed through the date picker rather than by loading data directly.
        fsDatePicker.Value = fsDatePicker.Value.AddDays(-1)
    End Sub

    Private Sub cmdNextDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNextDay.Click
        If FlowsheetUpdateInProgress(False) Then Return
        ' Moving forward has no upper limit here.
        fsDatePicker.Value = fsDatePicker.Value.AddDays(+1)
    End Sub

#End Region

End Class
End Namespace
