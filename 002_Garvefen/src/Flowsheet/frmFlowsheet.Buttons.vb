' Handles the flowsheet form's buttons, menus, tab and date changes, zoom slider, drop-down sizing
' and grid events. The close, dialog and report handlers first call
' FlowsheetUpdateInProgress(False) and do nothing while it reports an update. Some handlers then
' recalculate fluid totals or refresh the current tab after their modal dialog closes. The date
' picker checks the chosen day against server time, birth, admission and discharge, and undoes a
' rejected pick through datePickerDate and the skipDatePickerValueChange flag. FormLoadComplete is
' cleared while the flowsheet is rebuilt, which keeps the handlers that test it from refreshing
' mid-build. Grid row and column events are passed by table name to each table's function module.
Imports Garvefen.NNM
Imports Garvefen.NNM.NNMGlobals
Imports Garvefen.Flowsheet
Imports System.Data.SqlClient

Namespace Flowsheet
    Partial Public Class frmFlowsheet
        Inherits Garvefen.NNM.frmNNMPtBase

#Region "Focus Stuff to keep the graphics really smooth."

#End Region

        ''' <summary>
        ''' Program flow routine that puts when the user clicked the X (close) instead of any button.
        ''' </summary>
        ''' <param name="m">Message</param>
        Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
            ' These are the Windows system-command message and its close action, which the title
            ' bar X, the system menu Close item and Alt+F4 all raise.
            Const WM_SYSCOMMAND As Integer = &H112
            Const SC_CLOSE As Integer = &HF060&

            ' The flag is set before the message is passed on, so the closing events that the base
            ' processing raises can already read it.
            If m.Msg = WM_SYSCOMMAND And (m.WParam.ToInt32() = SC_CLOSE) Then
                _UserClickedXButton = True
            End If
            MyBase.WndProc(m)
        End Sub

        Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
            ' The grids are cleared and the dialog result set only when no flowsheet update is
            ' pending; otherwise the click is ignored and the form stays open.
            If Not FlowsheetUpdateInProgress(False) Then
                FlowsheetGridDefinitions.ClearUIGrids()
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        End Sub

        Private Sub cmdWeight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWeight.Click
            If Not FlowsheetUpdateInProgress(False) Then
                ' The weight dialog opens for the infant at the form's current working time, and
                ' the Using block disposes it once it closes.
                Using wtFrm As New NNM.frmNNMNrsWeight(Infant, Me.CurrentWorkingDateTime)

                    wtFrm.ShowDialog()
                End Using

                ' Fluid totals are recalculated after the dialog closes, whatever it returned, so
                ' a weight saved there shows in the totals at once.
                NrsIVs.modIVsFunctions.UpdateFluidTotals(Me)
            End If
        End Sub

        Private Sub cmdRecordTarget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRecordTarget.Click
            If Not FlowsheetUpdateInProgress(False) Then
                Using recordFluidTargets As New NNM.frmNNMFluidTargets(Infant, Me.CurrentWorkingDateTime)
                    recordFluidTargets.ShowDialog()
                End Using

                ' As with the weight dialog, totals are recalculated whether or not targets were
                ' saved.
                NrsIVs.modIVsFunctions.UpdateFluidTotals(Me)
            End If
        End Sub

        ''' <summary>
        ''' Two buttons share this handler, and the sender's name tells them apart further down.
        ''' </summary>
        Private Sub cmdBloodGases_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBloodGases.Click, cmdBloodGasesO2View.Click
            If Not FlowsheetUpdateInProgress(False) Then
                Using bloodGasForm As New NNM.frmBloodGas(Infant, Me.CurrentWorkingDateTime)
                    bloodGasForm.ShowDialog()
                End Using

                ''Just because we add a value on the bloodgas form and it shows up on an output field,
                ''we don't want to necessarily refresh that output field right away since we have the grid-level edit.
                ''after the grid-level edit is done it will automatically update if the tab is the current tab.
                ''but to keep the user from having to click a different tab back and forth for over and over while
                ''adding various other flowsheet lines over and over for blood gases/blood drew times, we'll want to force
                ''a refresh of the data from the sender O2 view button if Oxygen is on the tab.
                If CType(sender, Button).Name = cmdBloodGasesO2View.Name Then
                    RefreshCurrentTab(True)
                End If

            End If
        End Sub

        Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
            If Not FlowsheetUpdateInProgress(False) Then
                ' Printing needs an active admission; without one the user is told the infant was
                ' not on service and nothing is printed.
                If (Infant.ActiveAdmission Is Nothing) Then
                    MsgBox("The infant was not on service during this timeframe.", MsgBoxStyle.OkOnly, "Not on Service")
                    Return
                End If


                ' The print form takes the flowsheet's start date and time, not the current
                ' working time used by the entry dialogs.
                Using frm As New FrmFlowsheetPrint(Infant, FlowsheetStartDateTime)
                    frm.ShowDialog()
                End Using
            End If
        End Sub

        Private Sub cmdNutritionCalculator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNutritionCalculator.Click, cmdNutritionCalculatorOutputs.Click, cmdNutritionCalculatorIntakes.Click
            If Not FlowsheetUpdateInProgress(False) Then
                ' Three buttons share this handler, and the calculator gets only the date part of
                ' the flowsheet start.
                Using frm As New NNM.frmNutritionCalculations(Infant, FlowsheetStartDateTime.Date)
                    frm.ShowDialog()
                End Using
            End If
        End Sub

        Private Sub tabFSTabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabFSTabs.SelectedIndexChanged
            If tabFSTabs.SelectedTab IsNot Nothing Then
                ' Tabs whose Tag is numeric are skipped. Other tabs are reloaded, but only after
                ' loading is done, so tab selection during initialization loads nothing.
                If Not IsNumeric(tabFSTabs.SelectedTab.Tag) Then

                    If FormLoadComplete Then
                        RefreshCurrentTab(True)
                    End If

                End If
            End If

        End Sub

        ''' <summary>
        ''' Leaving a tab with a non-numeric Tag is cancelled while a flowsheet update is in
        ''' progress. Every other case, including no selected tab, lets the change go through.
        ''' </summary>
        Private Sub tabFSTabs_SelectedIndexChanging(ByVal sender As Object, ByVal e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles tabFSTabs.SelectedIndexChanging
            If tabFSTabs.SelectedTab IsNot Nothing Then
                If Not IsNumeric(tabFSTabs.SelectedTab.Tag) Then
                    If FlowsheetUpdateInProgress(False) Then
                        ' The event arguments are cast to CancelEventArgs to set Cancel, which
                        ' stops the tab control from switching.
                        CType(e, System.ComponentModel.CancelEventArgs).Cancel = True
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
            End If

            Exit Sub
        End Sub

        ''' <summary>
        ''' Holds the last accepted picker value, which the date handler writes back to undo a
        ''' rejected pick.
        ''' </summary>
        Private Property datePickerDate As Date
            Get
                Return _datePickerDate
            End Get
            Set(ByVal value As Date)
                _datePickerDate = value
            End Set
        End Property

        ''' <summary>
        ''' Set just before the handler writes to the picker itself, so the ValueChanged event that
        ''' write raises returns without validating or reloading.
        ''' </summary>
        Private Property skipDatePickerValueChange As Boolean
            Get
                Return _skipDatePickerValueChange
            End Get
            Set(ByVal value As Boolean)
                _skipDatePickerValueChange = value
            End Set
        End Property

        Private Sub fsDatePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fsDatePicker.ValueChanged
            If FormLoadComplete AndAlso Not skipDatePickerValueChange Then
                ' The chosen day's flowsheet begins at the picker value plus the flowsheet start
                ' time of day. With a 07:00 start and a server time of 06:30 today, picking today
                ' gives 07:00, which is later, so the pick is refused.
                If (fsDatePicker.Value + FlowsheetStartTime.TimeOfDay) > SQLServerDateTime() Then
                    ' Setting the flag and then restoring datePickerDate raises ValueChanged
                    ' again. That nested call skips all checks and clears the flag at the end
                    ' before this call exits.
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You are not allowed to view flowsheets in the future.", MsgBoxStyle.OkOnly, "Error")
                    Exit Sub
                End If

                ' The flowsheet day ends one minute before the next day's start time. With a 07:00
                ' start, picking the 3rd ends at 06:59 on the 4th. A birth at 05:00 on the 4th
                ' passes; a birth at 08:00 on the 4th is refused.
                If (fsDatePicker.Value.Date.Add(FlowsheetStartTime.timeofday).AddDays(1).AddMinutes(-1) < Infant.BirthDateTime) Then
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You can not view flowsheets earlier than the birth day of the patient")
                    Exit Sub
                End If

                ' The same end-of-day test is applied to the admit time, so a day is allowed if
                ' any part of it falls inside the admission.
                If (fsDatePicker.Value.Date.Add(FlowsheetStartTime.timeofday).AddDays(1).AddMinutes(-1) < Infant.ActiveAdmission.AdmitDateTime) Then
                    skipDatePickerValueChange = True
                    fsDatePicker.Value = datePickerDate
                    MsgBox("You can not view flowsheets earlier than the start of the current admission")
                    Exit Sub
                End If

                If Infant.ActiveAdmission.IsDischarged Then
                    ' For a discharged patient, the day is refused only when it begins after
                    ' discharge. With a 07:00 start and a discharge at 10:00 on the 5th, the 5th
                    ' is allowed and the 6th is not.
                    If (fsDatePicker.Value.Date.Add(FlowsheetStartTime.timeofday) > Infant.ActiveAdmission.DischargeDateTime) Then
                        skipDatePickerValueChange = True
                        fsDatePicker.Value = datePickerDate
                        MsgBox("You can not view flowsheets after the discharge date.")
                        Exit Sub
                    End If
                End If


                ' Only a pick that passes every check becomes the new value to revert to.
                datePickerDate = fsDatePicker.Value
                ' When admission happens partway through the chosen day, work starts at the admit
                ' time. With a 07:00 start and an admission at 10:00 on the 3rd, picking the 3rd
                ' gives 10:00 instead of 07:00.
                If (fsDatePicker.Value.Date.Add(FlowsheetStartTime.timeofday) < Infant.ActiveAdmission.AdmitDateTime) Then
                    CurrentWorkingDateTime = Infant.ActiveAdmission.AdmitDateTime.Value
                Else
                    CurrentWorkingDateTime = datePickerDate + FlowsheetStartTime.timeofday
                End If
                ' FormLoadComplete is off during InitializeFlowsheet, so the tab, zoom and
                ' tube-time handlers that test it do not refresh while the grids are rebuilt.
                ' Tabs, captions and the current tab are then updated in that order.
                FormLoadComplete = False
                InitializeFlowsheet()
                FormLoadComplete = True
                HideInactiveTabs()
                SetAllTabCaptions()
                Me.RefreshCurrentTab(True)
            End If
            ' Reached by every call that does not exit early, including the suppressed nested
            ' call, so each revert clears the flag again.
            skipDatePickerValueChange = False
        End Sub

        Private Sub zoomBar_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles zoomBar.ValueChanged
            ' The slider gives a percentage, so a value of 150 becomes a factor of 1.5.
            Dim comparisonFactor As Double = zoomBar.Value / 100

            ' The label is updated even during loading; saving and rescaling wait until
            ' FormLoadComplete.
            lblCurrentZoom.Text = zoomBar.Value.ToString & "%"

            If FormLoadComplete Then
                ' The factor is stored on the current user, and the refresh that follows redraws
                ' the current tab.
                CurrentUser.ZoomFactor = CSng(comparisonFactor)

                Me.RefreshCurrentTab(False)

                With grdDropDown
                    ' Fonts and row heights are scaled from the stored default sizes, not the
                    ' current ones, so repeated slider moves do not compound. A default font of 10
                    ' at 150% becomes 15.
                    .Style.Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, CSng(_singleSelectDefaultFontSize * comparisonFactor))
                    .Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, CSng(_singleSelectDefaultFontSize * comparisonFactor))
                    .RowHeight = CInt(_singleSelectDefaultRowHeight * comparisonFactor)
                End With

                With grdDropDownFeedingMethod
                    ' This drop-down takes its font family from grdDropDown's Normal style, scaled
                    ' by the same factor.
                    .Style.Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, CSng(_singleSelectDefaultFontSize * comparisonFactor))
                    .Font = New Font(grdDropDown.Styles("Normal").Font.FontFamily, CSng(_singleSelectDefaultFontSize * comparisonFactor))
                    .RowHeight = CInt(_singleSelectDefaultRowHeight * comparisonFactor)
                End With

            End If
        End Sub

        Private Sub dtStartTubes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtStartTubes.ValueChanged
            ' An emptied tube start time is reset to the flowsheet start time.
            If dtStartTubes.ValueIsDbNull Then dtStartTubes.Value = FlowsheetStartTime

            If Me.FormLoadComplete Then
                Dim grd As FlowsheetGrid
                ' The outputs grid is searched for by name through all child controls. If it has
                ' not been created yet, no totals are recalculated.
                If Me.Controls.Find("grdNrsOutputs", True) IsNot Nothing AndAlso Me.Controls.Find("grdNrsOutputs", True).Count > 0 Then
                    grd = CType(Me.Controls.Find("grdNrsOutputs", True)(0), FlowsheetGrid)
                    Garvefen.Flowsheet.NrsOutputs.modOutputFunctions.UpdateOutputTotals(Me, grd.Modelset)
                End If
            End If
        End Sub

        Private Sub dtEndTubes_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEndTubes.ValueChanged
            ' An emptied tube end time is reset to the flowsheet end time before output totals are
            ' recalculated the same way.
            If dtEndTubes.ValueIsDbNull Then dtEndTubes.Value = FlowsheetEndTime

            If Me.FormLoadComplete Then
                Dim grd As FlowsheetGrid
                If Me.Controls.Find("grdNrsOutputs", True) IsNot Nothing AndAlso Me.Controls.Find("grdNrsOutputs", True).Count > 0 Then
                    grd = CType(Me.Controls.Find("grdNrsOutputs", True)(0), FlowsheetGrid)
                    Garvefen.Flowsheet.NrsOutputs.modOutputFunctions.UpdateOutputTotals(Me, grd.Modelset)
                End If
            End If

        End Sub

        Private Sub cmdReferences_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReferences.Click
            ' The mouse position is converted to the button's client coordinates, so the menu
            ' opens under the cursor.
            ctxReferences.Show(cmdReferences, cmdReferences.PointToClient(Control.MousePosition))
        End Sub

        ''' <summary>
        ''' This has no Handles clause, so it runs only on menu items it has been attached to; each
        ''' item's Tag holds what DisplayFileWithIE opens.
        ''' </summary>
        Private Sub ReferenceItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
            DisplayFileWithIE(CType(sender, MenuItem).Tag.ToString)
        End Sub

        Private Sub cmdhoverBarSave_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles cmdHBarSave.Click
            Dim tsb As Control()

            hoverBar.Visible = False
            ' The save button is found by name as "cmdSave" plus the current grid's table name,
            ' for example cmdSaveNrsIVs for the IV grid.
            tsb = Me.Controls.Find("cmdSave" & currentGrid.Definition.DBTableName, True)
            If Not tsb Is Nothing AndAlso tsb.Count <> 0 Then
                Dim tsbtn As ISOFSButton = DirectCast(tsb(0), ISOFSButton)
                ' It is clicked only when visible and enabled, so the hover bar saves through the
                ' same path and rules as the grid's own button.
                If tsbtn.Visible = True AndAlso tsbtn.Enabled = True Then
                    tsbtn.PerformClick()
                End If
            End If
        End Sub
        Private Sub cmdhoverBarClear_Click(ByVal sender As System.Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles cmdHBarCut.Click

            ' Edit mode is turned off before the entry is cleared; the existing note below gives
            ' the reason for this order.
            currentGrid.EditActive = False

            'clear the entry without setting the EditActive bit
            'otherwise, after the programmatic col updates are done it will think the user has clicked the cell and will show the text box and drop down buttons.
            currentGrid.Modelset.CurrentEntry.ClearEntry()

            ' The comments box is reloaded from the now-cleared LongComments field, and the row is
            ' re-fetched so the grid shows the blank entry.
            If currentGrid.CommentsBox IsNot Nothing Then currentGrid.CommentsBox.Text = currentGrid.Modelset.CurrentEntry.FieldStr("LongComments")
            currentGrid.RefetchRow()

        End Sub


        Private Sub cmdLockScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLockScreen.Click
            Call ShowLockScreen()
        End Sub

#Region "NPO Locks"
        ''' <summary>
        ''' An empty diet changes no locks. An NPO diet locks the five feeding columns only when the
        ''' EnableNPORestrictions setting is true, and otherwise leaves them as they were. Any other
        ''' diet unlocks all five, then may lock the calorie column again based on the formula
        ''' record.
        ''' </summary>
        Private Sub SetupIntakesGridLockedFields(ByVal diet As String)
            If diet <> "" Then
                Dim NPO As Boolean = NursingFlowsheetCodes.IsFormulaSameAsNPO(diet)
                If NPO Then
                    If CBool(NNMConfigItem("EnableNPORestrictions")) Then
                        SetColumnLocked_IfExists("CaloriesPerOunce", True)
                        SetColumnLocked_IfExists("Amount", True)
                        SetColumnLocked_IfExists("BreastMinutes", True)
                        SetColumnLocked_IfExists("MethodID", True)
                        SetColumnLocked_IfExists("ResidAmount", True)
                    End If

                Else
                    SetColumnLocked_IfExists("CaloriesPerOunce", False)
                    SetColumnLocked_IfExists("MethodID", False)
                    SetColumnLocked_IfExists("Amount", False)
                    SetColumnLocked_IfExists("BreastMinutes", False)
                    SetColumnLocked_IfExists("ResidAmount", False)

                    ' A diet that is not NPO must match a formula record; a missing record raises
                    ' an exception, not a silent unlock.
                    Dim formula As DataRowView = NursingFlowsheetCodes.GetFormula(Diet)

                    If formula Is Nothing Then
                        Throw New Exception("Formula with ID " & SQLStr(Diet) & " could not be found.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                    End If

                    ' A formula with a calorie value but no CodeValue keeps its calories fixed. A
                    ' formula with 24 calories per ounce and a null CodeValue locks the column; if
                    ' CodeValue is present, the column stays editable.
                    If Not IsDBNull(formula("CaloriesPerOunce")) Then
                        If IsDBNull(formula("CodeValue")) Then
                            SetColumnLocked_IfExists("CaloriesPerOunce", True)
                        Else
                            SetColumnLocked_IfExists("CaloriesPerOunce", False)
                        End If
                    Else
                        SetColumnLocked_IfExists("CaloriesPerOunce", False)
                    End If
                End If
            End If
        End Sub

        Private Sub SetColumnLocked_IfExists(ByVal ColumnName As String, ByVal Locked As Boolean)
            ' Columns the current grid does not show are skipped, so the same lock list works for
            ' grids that lack some of these fields.
            If currentGrid.FindDisplayColumn(ColumnName) IsNot Nothing Then
                currentGrid.FindDisplayColumn(ColumnName).Locked = Locked
            End If
        End Sub

#End Region

#Region "Score Summary"
        Private Sub CmdScorSum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdScorSum.Click
            If Not FlowsheetUpdateInProgress(False) Then
                ' The summary covers the flowsheet's start to end window, and its last argument is
                ' passed as False.
                Using frm As New NNM.frmScoringSummary(Infant, Me.FlowsheetStartDateTime, Me.FlowsheetEndDateTime, False)
                    frm.ShowDialog()
                End Using
            End If
        End Sub
#End Region

#Region "Stop IV"
        ''' <summary>
        ''' This has no Handles clause. The sender must be an ISOFSButton whose AssociatedGrid
        ''' supplies the grid; the grid's current row gives the IV record to stop.
        ''' </summary>
        Private Sub StopIV(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim saveOK As Boolean
            If Not FlowsheetUpdateInProgress(False) Then
                Dim flowGrid As mdlGridDefinition = CType(sender, ISOFSButton).AssociatedGrid
                Dim mdl As FlowSheet.mdlFlowsheet = CType(flowGrid.Grid.Modelset(flowGrid.Grid.Row), FlowSheet.mdlFlowsheet)

                If Not mdl Is Nothing Then
                    ' An IV that already has a stop time, or has been revised, is refused with a
                    ' message and left unchanged.
                    If Not mdl.FieldisNull("StopTime") Then
                        MsgBox("IV already stopped.  To change the stop time use the Revise button.", MsgBoxStyle.OkOnly, "Warning")
                        Exit Sub
                    ElseIf mdl.FieldBool("Revised") Then
                        MsgBox("This IV has been revised and cannot be updated.", MsgBoxStyle.OkOnly, "Warning")
                        Exit Sub
                    Else
                        Using frm As New frmIVStopTime
                            If frm.ShowDialog = DialogResult.OK Then
                                ' The chosen stop time is stored as time-of-day text with seconds.
                                mdl("StopTime") = frm.StopTime.ToStrISOTimeWSecondsFmt
                                ' A stop time at or after the flowsheet start time falls on the
                                ' flowsheet's first date. An earlier time falls after midnight on
                                ' the next date. With a 07:00 start, 14:00 stays on the start
                                ' date, while 03:15 moves to the following day.
                                If mdl.FieldDate("StopTime") >= Me.FlowsheetStartTime Then
                                    mdl("StopDate") = Me.FlowsheetStartDateTime.Date
                                Else
                                    mdl("StopDate") = Me.FlowsheetStartDateTime.Date.AddDays(1)

                                End If
                                mdl("UpdatedBy") = CurrentUser.MedicalStaffID
                                ' The update stamp uses the database server's time through the
                                ' record's own connection, not the workstation clock.
                                mdl("UpdatedOn") = SQLServerDateTime(mdl.Connection)
                            Else
                                ' Cancelling the stop-time dialog leaves the record unchanged and
                                ' saves nothing.
                                Exit Sub
                            End If
                        End Using
                    End If
                    ' A save is tried only after validation passes. On failure the error is shown,
                    ' and a timeout also reloads the grid and selects its last row before the
                    ' changes are discarded below.
                    If mdl.ValidateEntryForCommit Then
                        saveOK = mdl.Commit
                        If Not saveOK Then
                            If mdl.Err IsNot Nothing Then
                                MsgBox(mdl.Err.Description, MsgBoxStyle.Exclamation, mdl.Err.Title)
                                If mdl.Err.Title.ToLower.Contains("timeout") Then

                                    RefreshData(flowGrid)

                                    flowGrid.Grid.RebindGrid()
                                    If flowGrid.Grid.Data.Count > 0 Then
                                        flowGrid.Grid.Row = flowGrid.Grid.Data.Count - 1
                                    End If
                                End If
                            Else
                                MsgBox("There was an unexpected problem with saving this data to the database.  Your save was cancelled and you must re-enter the data.  The screen will now refresh.", MsgBoxStyle.Exclamation, "Data Save Error")
                            End If
                            ' Failed changes are discarded by clicking the tab's IV cancel button.
                            ' If that button cannot be found, the user is told and the form is
                            ' closed.
                            Dim canButton As Control() = tabFSTabs.SelectedTab.Controls.Find("cmdCancelNrsIVs", True)
                            If canButton IsNot Nothing AndAlso canButton.Length > 0 Then
                                DirectCast(canButton(0), ISOFSButton).PerformClick()
                                Exit Sub
                            Else
                                MsgBox("There was an unexpected problem with saving this data to the database.  Your save was cancelled and you must re-enter the data.  The screen will now close.", MsgBoxStyle.Exclamation, "Data Save Error")
                                'If something went wrong and we dont have a form close cancel button, throw us out so we don't loop on error message forever!
                                Me.Close()

                            End If
                        End If

                        ' After a save the grid is reloaded from the database and rebound, and the
                        ' last row is selected when any rows exist.
                        RefreshData(flowGrid)

                        flowGrid.Grid.RebindGrid()
                        If flowGrid.Grid.Data.Count > 0 Then
                            flowGrid.Grid.Row = flowGrid.Grid.Data.Count - 1
                        End If
                    Else
                        ' When validation fails with a recorded error, the record's changes are
                        ' rejected before the error is shown. Failure with no recorded error
                        ' raises an exception.
                        If mdl.HasError Then
                            mdl.RejectChanges()
                            MsgBox(mdl.Err.Description, MsgBoxStyle.Exclamation, mdl.Err.Title)
                        Else
                            Throw New Exception("Validation failed for an unknown reason.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                        End If
                    End If
                End If
            End If

        End Sub
#End Region


        Private Sub cmdInterface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInterface.Click
            ' Opens the interface menu at the cursor, the same way as the references menu.
            mnuInterface.Show(cmdInterface, cmdInterface.PointToClient(Control.MousePosition))
        End Sub

        Private Sub mnuSendToInterface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSendToInterface.Click
            Dim sError As String = ""
            ' The flowsheet date is sent with the infant, and sError is filled on failure. A
            ' failure with no error text raises an exception instead of showing a message.
            If Send_Flowsheet_To_HIS(Me.Infant, Me.FlowsheetStartDateTime.Date, sError) Then
                MsgBox("Successfully sent the flowsheet to the interface.", MsgBoxStyle.OkOnly, "Success")
            Else
                If Not String.IsNullOrEmpty(sError) Then
                    MsgBox(sError, MsgBoxStyle.OkOnly, "Error")
                Else
                    Throw New Exception("Send to Interface failed for an unknown reason.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
                End If
            End If
        End Sub

        Private Sub mnuInterfaceDocumentLogEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInterfaceDocumentLogEntry.Click
            ' TOP 1 with a descending sort on Revision picks the newest revision of the flowsheet
            ' document for this organization, patient and flowsheet start date and time.
            Dim sql As String = "SELECT TOP 1 DocumentID, Revision FROM ListDocuments" &
                                " WHERE OrgID = " & SQLStr(Me.Infant.OrgID) &
                                " AND ListDocuments.PatientID = " & SQLInt(Me.Infant.PatientID) &
                                " AND DocumentDate = " & GenericADO.SQLDateTime(Me.FlowsheetStartDateTime, True) &
                                " AND DocTypeID = " & SQLStr(DocTypeCodes.Flowsheet) &
                                " ORDER BY Revision DESC"
            Dim dtDocList As DataTable = Nothing

            ' dtDocList is passed in as Nothing and read afterward, so the fill call must supply
            ' the table.
            ICLADO.CreateAndFillDt(sql, dtDocList, Nothing)
            If (dtDocList.Rows.Count > 0) Then
                ' The view is audited only when a document exists, just before the log entry is
                ' shown.
                clsNNMAudit.AuditNNMCreateViewRecord(Me.Infant.PatientID, "Flowsheet - Document Log Entry")
                Dim r As DataRow = dtDocList.Rows(0)

                frmInterfaceFileViewer.DisplayDocumentLogEntry(Me.Infant, DbInt(r("DocumentID")), DbInt(r("Revision")))
            Else
                MsgBox("There has been no flowsheet data entered for this patient on this day.", MsgBoxStyle.OkOnly, "")
            End If
        End Sub

        Private Sub mnuInterfaceView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInterfaceView.Click
            Dim errStr As String = ""

            ' A message appears only when the view fails and returns error text. A failure with
            ' empty text shows nothing.
            If Not frmInterfaceFileViewer.FlowsheetInterfaceView(Me.Infant, Me.FlowsheetStartDateTime.Date, errStr) AndAlso Not String.IsNullOrEmpty(errStr) Then
                MsgBox(errStr, MsgBoxStyle.OkOnly, "Error")
            End If
        End Sub

        Private Sub mnuDocumentLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDocumentLog.Click
            Call Show_Flowsheet_Interface_Document_Log(Me.Infant, Me.FlowsheetStartDateTime)
        End Sub

        Private Sub mnuInterfaceMonitors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuInterfaceMonitors.Click
            ' Monitor import is blocked in display mode. It also needs a current grid whose table
            ' has translation entries; with no current grid, nothing happens.
            If Me.DEMode = NNM.modNNMForms.FormModeEnum.DisplayMode Then
                MsgBox("The monitors interface data is only available when you are creating new entries.", MsgBoxStyle.OkOnly, "Unavailable")
                Exit Sub
            End If

            If Me.currentGrid IsNot Nothing Then
                With NNMInterfaceMonitorTranslateItems.GetTranslateTable(currentGrid.Definition.DBTableName)
                    If .Count = 0 Then
                        MsgBox("There is no information on this grid that can be imported from the interface.", MsgBoxStyle.OkOnly, "Unavailable")
                        Exit Sub
                    End If
                End With

                ShowMonitorImport()
            End If
        End Sub

        Private Sub grdDropDown_DropDownOpen(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDropDown.DropDownOpen
            grdDropDown.DisplayColumns(0).AutoSize()
            grdDropDown.DisplayColumns(1).AutoSize()
            ' The drop-down is made exactly as wide as its two autosized columns plus 17 pixels.
            ' The horizontal scrollbar is hidden because the width already fits the columns.
            grdDropDown.Width = grdDropDown.DisplayColumns(0).Width + grdDropDown.DisplayColumns(1).Width + 17
            grdDropDown.HScrollBar.Visible = False
        End Sub

        Private Sub grdDropDownFeedingMethod_DropDownOpen(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDropDownFeedingMethod.DropDownOpen
            ' Only the second column is sized and counted here, so the width follows that column
            ' alone.
            grdDropDownFeedingMethod.DisplayColumns(1).AutoSize()
            grdDropDownFeedingMethod.Width = grdDropDownFeedingMethod.DisplayColumns(1).Width + 17
            grdDropDownFeedingMethod.HScrollBar.Visible = False
        End Sub

        ''' <summary>
        ''' This has no Handles clause, so it runs only on grids it is attached to. Column-only
        ''' moves are ignored, and a new row is sent to the matching table's module. Tables not
        ''' listed get no row-change handling.
        ''' </summary>
        Private Sub FlowsheetGrid_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
            If e.LastRow <> CType(sender, FlowsheetGrid).Row Then
                Select Case CType(sender, FlowsheetGrid).Definition.FieldStr("TableName")
                    Case "NrsIVs"
                        NrsIVs.modIVsFunctions.OnRowChange(Me, CType(sender, FlowsheetGrid))
                    Case "NrsNursingCares"
                        NrsNursingCares.modNrsNursingCaresFunctions.OnRowChange(Me, CType(sender, FlowsheetGrid))
                    Case "O2View"
                        NrsO2.modNrsO2TherapyFunctions.OnRowChange(Me, CType(sender, FlowsheetGrid))
                End Select
            End If
        End Sub

        ''' <summary>
        ''' Monitor edits pass the event arguments to that module. For IVs, a typed StopTime is
        ''' cleared back to null, so in this file StopTime is set only through StopIV, which also
        ''' sets StopDate and the update stamps.
        ''' </summary>
        Private Sub FlowsheetGrid_BeforeColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.BeforeColUpdateEventArgs)
            Select Case CType(sender, FlowsheetGrid).Definition.FieldStr("TableName")
                Case "NrsMonitors"
                    NrsMonitors.NrsMonitorsFunctions.OnBeforeColUpdate(CType(sender, FlowsheetGrid), e)
                Case "NrsIVs"
                    If CType(sender, FlowsheetGrid).CurrentColumn.Definition.DBColumnname = "StopTime" Then
                        If CType(sender, FlowsheetGrid).Modelset.CurrentEntry.FieldStr("StopTime") <> "" Then
                            CType(sender, FlowsheetGrid).Modelset.CurrentEntry("StopTime") = DBNull.Value
                            CType(sender, FlowsheetGrid).RefreshRow()
                            MsgBox("Use the Stop IV button to set the IV stop time after you add or revise the record", vbOKOnly, "Error")
                        End If
                    End If
            End Select
        End Sub
    End Class
End Namespace
