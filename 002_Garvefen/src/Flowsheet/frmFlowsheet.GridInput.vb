' Handles input on the flowsheet grids and a few toolbar and menu helpers of the form. Button
' clicks and key presses in Special columns open modal editors and write their results back to the
' grid's current entry. The dropdown handlers share the _dropdownRowSelected flag in a fixed
' order: DropdownOpened clears it, DropdownMouseDown sets it when the user presses on a real row,
' and DropdownClosed commits the chosen code ID and clears it again. ReloadFSCodesIfNeeded clears
' the cached NursingFlowsheetCodes and rebuilds the dropdowns when stored code IDs no longer
' resolve, which keeps DropdownOpened from failing to find a stored code.
Imports Garvefen.Flowsheet.Checklists
Imports Garvefen.Flowsheet.Codes
Imports Garvefen.Flowsheet.NrsO2
Imports Garvefen.Flowsheet.NrsIntakes
Imports Garvefen.NNM
Imports C1.Win.C1TrueDBGrid

Namespace Flowsheet
Partial Public Class frmFlowsheet
    Inherits Garvefen.NNM.frmNNMPtBase
    Implements Garvefen.NNM.ISupportsClinicalDataMenu


    ''' <summary>
    ''' Only Special column types react, dispatched by SpecialType. SuppressButtonClick is a
    ''' one-shot flag: when set, this click is swallowed and the flag is cleared, so the next click
    ''' behaves normally.
    ''' </summary>
    Private Sub FlowsheetGrid_ButtonClick(ByVal sender As Object, ByVal e As ColEventArgs)
        Dim aGrid As FlowsheetGrid = sender
        If aGrid.SuppressButtonClick Then
            aGrid.SuppressButtonClick = False
            Exit Sub
        End If
        Select Case aGrid.Column(e.ColIndex).Definition.DBColDef.Type
            Case GridColumnType.Special
                Select Case aGrid.Column(e.ColIndex).Definition.DBColDef.SpecialType
                    Case GridSpecialColumnType.BPText
                        ' The BP editor works directly on the current entry cast to the vitals
                        ' model, and nothing is copied back after it closes, so any change is made
                        ' on that entry inside the dialog.
                        Using frm As New frmnrsBP(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetVitals1), DEMode)
                            frm.ShowDialog()
                        End Using
                    Case GridSpecialColumnType.IVComponents
                        ' A start time is required because StartDate is derived from it just
                        ' below.
                        If aGrid.Modelset.CurrentEntry.FieldIsNullOrEmpty("StartTime") Then
                            MsgBox("You must first enter a start time for the IV", MsgBoxStyle.OkOnly, "Error")
                            Exit Sub
                        End If
                        ' Outside display mode, StartDate is set from the start time relative to
                        ' FlowsheetStartTime. With a flowsheet start of 07:00, a 09:00 start keeps
                        ' the flowsheet's start day, while 03:00 is treated as after midnight and
                        ' gets the following day.
                        If DEMode <> modNNMForms.FormModeEnum.DisplayMode Then
                            If aGrid.Modelset.CurrentEntry.FieldDate("StartTime") >= FlowsheetStartTime Then
                                aGrid.Modelset.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date
                            Else
                                aGrid.Modelset.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date.AddDays(1)
                            End If
                        End If
                        Using frmIvComponents As New FrmNrsIVComponents(aGrid.Modelset.CurrentEntry.Infant, aGrid.Modelset.CurrentEntry)
                            If frmIvComponents.ShowDialog = DialogResult.OK Then
                                ' On OK the component text goes into whatever DB column this grid
                                ' column is bound to, unlike the key-press path, which writes the
                                ' fixed "ComponentsDescription" column.
                                aGrid.Modelset.CurrentEntry.Item(aGrid.Column(e.ColIndex).Definition.DBColumnname) = frmIvComponents.ivComponentText
                            End If
                        End Using
                    Case GridSpecialColumnType.BagHungBy
                        ' The staff picker opens only in edit modes. It is given the current
                        ' user's medical staff ID and "N", and the ID it finds is stored in the
                        ' bound column.
                        If aGrid.DEMode <> modNNMForms.FormModeEnum.DisplayMode Then
                            Using frmStaffID As New frmNNMMedStaffFindID(NNMGlobals.CurrentUser.MedicalStaffID, "N")
                                If frmStaffID.ShowDialog = DialogResult.OK Then
                                    aGrid.Modelset.CurrentEntry.Item(aGrid.Column(e.ColIndex).Definition.DBColumnname) = frmStaffID.FoundUserID
                                End If
                            End Using
                        End If
                    Case GridSpecialColumnType.O2Details
                        ' In display mode an empty O2Mode means there is no oxygen record, so the
                        ' user gets a message instead of an empty details view.
                        If aGrid.DEMode = FormModeEnum.DisplayMode And aGrid.Modelset.CurrentEntry("O2Mode").ToString() = "" Then
                            Dim desc As String = "There is no o2 record to view"
                            MsgBox(desc, MsgBoxStyle.OkOnly, "No Data")
                            Exit Sub
                        End If
                        ' The details view needs DataTime, so an entry without it is rejected
                        ' before anything opens.
                        If aGrid.Modelset.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                            MsgBox("You must first enter a time", MsgBoxStyle.OkOnly, "Error")
                            Exit Sub
                        End If
                        ' The grid is refreshed afterwards so values changed through the details
                        ' view show at once.
                        ShowO2Details(aGrid, FlowsheetTimeFrameSelect, FlowsheetEndDateTime, CurrentWorkingDateTime, False)
                        aGrid.Refresh()
                        Exit Sub
                    Case GridSpecialColumnType.Diet
                        If aGrid.DEMode <> modNNMForms.FormModeEnum.DisplayMode Then
                            ' The locked intake fields are set up after the chooser closes, so
                            ' they follow the DietID just chosen on the current row of
                            ' currentGrid.
                            ShowFormulaChooser(aGrid)
                            SetupIntakesGridLockedFields(GenericADO.DbStr(currentGrid.Data.Item(currentGrid.Row).Item("DietID")))
                        Else
                            Exit Sub
                        End If
                        aGrid.Refresh()
                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                        ' On OK the barcode dialog's VerificationCompleted result is stored in the
                        ' bound column.
                        Using frmBMBarcode As New frmBMBarcode(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetIntakes), DEMode)
                            If frmBMBarcode.ShowDialog() = DialogResult.OK Then
                                aGrid.Modelset.CurrentEntry.Item(aGrid.Column(e.ColIndex).Definition.DBColumnname) = frmBMBarcode.VerificationCompleted
                            End If
                        End Using
                    Case GridSpecialColumnType.LotNumber
                        Using frmLotNumber As New frmLotNumber(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetIntakes), DEMode)
                            If frmLotNumber.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' The lot numbers are read back from the entry after the dialog
                                ' closes and joined by modStringFunctions.CCM with ", " into the
                                ' single LotNumber field.
                                aGrid.Modelset.CurrentEntry.Item("LotNumber") = modStringFunctions.CCM(aGrid.Modelset.CurrentEntry.FieldStr("LotNumber1"), aGrid.Modelset.CurrentEntry.FieldStr("LotNumber2"), ", ")
                            End If
                        End Using


                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Typing into a Special cell opens the same editors as the button path. Tab is ignored so
    ''' keyboard navigation does not pop dialogs, and a missing current entry is guarded. Results go
    ''' to fixed column names, and SuppressButtonClick is not consulted here.
    ''' </summary>
    Private Sub FlowsheetGrid_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim aGrid As FlowsheetGrid = sender
        Dim aColumnDefinition = aGrid.CurrentColumn.Definition
        Select Case aColumnDefinition.DBColDef.Type
            Case GridColumnType.Special
                Select Case aColumnDefinition.DBColDef.SpecialType
                    Case GridSpecialColumnType.BPText
                        If aGrid.Modelset.CurrentEntry IsNot Nothing AndAlso e.KeyChar <> ControlChars.Tab Then
                            Using frm As New frmnrsBP(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetVitals1), DEMode)
                                frm.ShowDialog()
                            End Using
                        End If
                    Case GridSpecialColumnType.O2Details
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse e.KeyChar = ControlChars.Tab Then
                            Exit Sub
                        End If
                        ' Unlike the button path, an empty O2 record in display mode exits
                        ' silently with no message.
                        If aGrid.DEMode = FormModeEnum.DisplayMode And aGrid.Modelset.CurrentEntry("O2Mode").ToString() = "" Then
                            Exit Sub
                        End If
                        If aGrid.Modelset.CurrentEntry.FieldIsNullOrEmpty("DataTime") Then
                            MsgBox("You must first enter a time", MsgBoxStyle.OkOnly, "Error")
                            Exit Sub
                        End If
                        ShowO2Details(aGrid, FlowsheetTimeFrameSelect, FlowsheetEndDateTime, CurrentWorkingDateTime, False)
                        aGrid.Refresh()
                    Case GridSpecialColumnType.Diet
                        ' The diet chooser opens from the keyboard only in edit modes, with the
                        ' same re-locking order as the button path.
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse aGrid.DEMode = FormModeEnum.DisplayMode OrElse e.KeyChar = ControlChars.Tab Then
                            Exit Sub
                        End If
                        ShowFormulaChooser(aGrid)
                        SetupIntakesGridLockedFields(GenericADO.DbStr(currentGrid.Data.Item(currentGrid.Row).Item("DietID")))
                        aGrid.Refresh()
                    Case GridSpecialColumnType.IVComponents
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse e.KeyChar = ControlChars.Tab Then
                            Exit Sub
                        End If
                        If aGrid.Modelset.CurrentEntry.FieldIsNullOrEmpty("StartTime") Then
                            MsgBox("You must first enter a start time for the IV", MsgBoxStyle.OkOnly, "Error")
                            Exit Sub
                        End If
                        ' Uses the same StartDate rule as the button path: a time at or after
                        ' FlowsheetStartTime keeps the flowsheet's start day, and an earlier time
                        ' gets the next day.
                        If DEMode <> modNNMForms.FormModeEnum.DisplayMode Then
                            If aGrid.Modelset.CurrentEntry.FieldDate("StartTime") >= FlowsheetStartTime Then
                                aGrid.Modelset.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date
                            Else
                                aGrid.Modelset.CurrentEntry.Item("StartDate") = FlowsheetStartDateTime.Date.AddDays(1)
                            End If
                        End If
                        Using frmIvComponents As New FrmNrsIVComponents(aGrid.Modelset.CurrentEntry.Infant, aGrid.Modelset.CurrentEntry)
                            If frmIvComponents.ShowDialog = DialogResult.OK Then
                                aGrid.Modelset.CurrentEntry.Item("ComponentsDescription") = frmIvComponents.ivComponentText
                            End If
                        End Using
                    Case GridSpecialColumnType.BagHungBy
                        ' This checks the form's DEMode, whereas the button path checks the grid's
                        ' DEMode.
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse e.KeyChar = ControlChars.Tab OrElse DEMode = FormModeEnum.DisplayMode Then
                            Exit Sub
                        End If
                        Using frmStaffID As New frmNNMMedStaffFindID(NNMGlobals.CurrentUser.MedicalStaffID, "N")
                            If frmStaffID.ShowDialog = DialogResult.OK Then
                                aGrid.Modelset.CurrentEntry.Item("BagHungBy") = frmStaffID.FoundUserID
                            End If
                        End Using
                    Case GridSpecialColumnType.BreastMilkBarcodeCheck
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse e.KeyChar = ControlChars.Tab Then
                            Exit Sub
                        End If
                        Using frmBMBarcode As New frmBMBarcode(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetIntakes), DEMode)
                            ' The grid's tooltip is hidden before the modal dialog shows.
                            aGrid.HideTooltip()
                            If frmBMBarcode.ShowDialog() = DialogResult.OK Then
                                aGrid.Modelset.CurrentEntry.Item("BarcodeVerified") = frmBMBarcode.VerificationCompleted
                            End If
                        End Using
                    Case GridSpecialColumnType.LotNumber
                        If aGrid.Modelset.CurrentEntry Is Nothing OrElse e.KeyChar = ControlChars.Tab Then
                            Exit Sub
                        End If
                        aGrid.HideTooltip()
                        Using frmLotNumber As New frmLotNumber(DirectCast(aGrid.Modelset.CurrentEntry, mdlFlowsheetIntakes), DEMode)
                            If frmLotNumber.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                aGrid.Modelset.CurrentEntry.Item("LotNumber") = modStringFunctions.CCM(aGrid.Modelset.CurrentEntry.FieldStr("LotNumber1"), aGrid.Modelset.CurrentEntry.FieldStr("LotNumber2"), ", ")
                            End If
                        End Using
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Sets the flag only when the press lands on an actual row (RowContaining above -1), not on a
    ''' scroll bar or empty space. DropdownClosed commits a choice only when the flag is set.
    ''' </summary>
    Private Sub DropDownMouseDown(sender As Object, e As MouseEventArgs)
        Dim dropdown As C1TrueDBDropdown = DirectCast(sender, C1TrueDBDropdown)
        If dropdown.RowContaining(e.Y) > -1 Then _dropdownRowSelected = True
    End Sub

    ''' <summary>
    ''' The grid shows code text, while the selected row's NursingFlowsheetCodeID is stored in the
    ''' companion column named "Internal" plus the current column's DataField; for a column bound to
    ''' X the ID goes to InternalX.
    ''' </summary>
    Private Sub DropdownClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim currentFsGrid As FlowsheetGrid = currentGrid

        Dim dropdown As C1TrueDBDropdown = DirectCast(sender, C1TrueDBDropdown)
        Dim dv As DataView = DirectCast(dropdown.DataSource, DataView)
        ' The row index must lie within the view (0 to Count - 1) and a row must have been
        ' pressed. Closing without choosing leaves the stored ID unchanged.
        If dropdown.Row >= 0 And dropdown.Row <= dv.Count - 1 AndAlso _dropdownRowSelected Then
            Dim drv As DataRowView = dv.Item(dropdown.Row)
            currentFsGrid.Data.Item(currentFsGrid.Row).Item("Internal" & currentFsGrid.CurrentColumn.DataField) = GenericADO.DbInt(drv.Item("NursingFlowsheetCodeID"))
        End If
        ' Assigning Nothing to the Boolean makes it False, so the next open starts clean.
        _dropdownRowSelected = Nothing
    End Sub

    ''' <summary>
    ''' Opening clears the selection flag and moves the dropdown's current row to the entry whose
    ''' code ID matches the stored Internal value, compared as strings. An empty stored code leaves
    ''' the row where it is.
    ''' </summary>
    Private Sub DropdownOpened(ByVal sender As Object, ByVal e As System.EventArgs)
        _dropdownRowSelected = Nothing
        Dim currentFsGrid As FlowsheetGrid = currentGrid

        Dim dropdown As C1TrueDBDropdown = DirectCast(sender, C1TrueDBDropdown)
        Dim currentCode = GenericADO.DbStr(currentFsGrid.Data.Item(currentFsGrid.Row).Item("Internal" & currentFsGrid.CurrentColumn.DataField))
        If currentCode = "" Then Return
        For entryNum = 0 To DirectCast(dropdown.DataSource, DataView).Count - 1
            Dim exDvCode = GenericADO.DbStr(DirectCast(dropdown.DataSource, DataView).Item(entryNum).Item("NursingFlowsheetCodeID"))
            If currentCode = exDvCode Then
                dropdown.Row = entryNum
                Exit Sub
            End If
        Next
        ' Every stored non-empty code ID must be present in the dropdown's DataView, otherwise
        ' this exception is raised; ReloadFSCodesIfNeeded exists to refresh the cached codes when
        ' IDs stop resolving.
        Throw New InvalidOperationException("Could not find the NursingFlowsheetCodeID " & currentCode & " in C1TrueDBDropdown.DataSource.")
    End Sub

    ''' <summary>
    ''' Checks each list, checklist or diet column of an entry. If a stored code ID cannot be found
    ''' in the cached codes, it clears NursingFlowsheetCodes and rebuilds the dropdowns. This first
    ''' loop covers columns active as of FlowsheetStartDateTime.
    ''' </summary>
    Private Sub ReloadFSCodesIfNeeded(ByVal entryToCheck As mdlFlowsheet)
        For Each gColDef In entryToCheck.GridDef.ColumnDefinitionsActiveAsOf(FlowsheetStartDateTime)
            If gColDef.DBColDef.Type = GridColumnType.MultiSelectList OrElse gColDef.DBColDef.Type = GridColumnType.SingleSelectList OrElse (gColDef.DBColDef.Type = GridColumnType.Special AndAlso (gColDef.DBColDef.SpecialType = GridSpecialColumnType.Checklist OrElse gColDef.DBColDef.SpecialType = GridSpecialColumnType.Diet)) Then
                Dim fsCodeList As String
                ' These four columns hold the code ID in their own column; all others keep a
                ' comma-separated ID list in the "Internal" companion column.
                If gColDef.DBColumnname = "DietID" OrElse gColDef.DBColumnname = "MethodID" OrElse gColDef.DBColumnname = "O2Mode" OrElse gColDef.DBColumnname = "DeliveryMode" Then
                    fsCodeList = entryToCheck.Item(gColDef.DBColumnname).ToString
                Else
                    fsCodeList = entryToCheck.Item("Internal" & gColDef.DBColumnname).ToString
                End If

                ' An empty value means nothing is stored, so no lookup is needed.
                If fsCodeList <> "" Then
                    Select Case gColDef.DBColumnname
                        Case "DietID"
                            ' An empty description is taken to mean the ID is not in the cache.
                            If NursingFlowsheetCodes.GetFormulaDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown() 'resynchs codeids with the grid's code constants
                            End If
                        Case "MethodID"
                            If NursingFlowsheetCodes.GetFeedingMethodDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                ' A missing feeding method also rebuilds the feeding method
                                ' dropdown before the single-select one.
                                SetupFeedingMethodDropDown()
                                SetupSingleSelectDropDown()
                            End If
                        Case "O2Mode", "DeliveryMode"
                            If O2DeliveryModes.GetDeliveryModeDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown()
                            End If
                        Case Else
                            ' Compares the number of IDs in the list with the number of entries
                            ' found. For "12,15,20" the split gives 3, so finding only 2 entries
                            ' means one ID is unknown and triggers a reload.
                            Dim codeEntries = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(fsCodeList)
                            Dim listLength = fsCodeList.Split(","c).Count
                            If codeEntries.Count <> listLength Then
                                'That one code changed and we need the codes to update immediately
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown()
                            End If
                    End Select
                End If

            End If
        Next
        ' Repeats the same checks for columns inactive as of FlowsheetStartDateTime, so values
        ' kept in retired columns are validated too.
        For Each gColDef In entryToCheck.GridDef.ColumnDefinitionsInactiveAsOf(FlowsheetStartDateTime)
            If gColDef.DBColDef.Type = GridColumnType.MultiSelectList OrElse gColDef.DBColDef.Type = GridColumnType.SingleSelectList OrElse (gColDef.DBColDef.Type = GridColumnType.Special AndAlso (gColDef.DBColDef.SpecialType = GridSpecialColumnType.Checklist OrElse gColDef.DBColDef.SpecialType = GridSpecialColumnType.Diet)) Then
                Dim fsCodeList As String
                If gColDef.DBColumnname = "DietID" OrElse gColDef.DBColumnname = "MethodID" OrElse gColDef.DBColumnname = "O2Mode" OrElse gColDef.DBColumnname = "DeliveryMode" Then
                    fsCodeList = entryToCheck.Item(gColDef.DBColumnname).ToString
                Else
                    fsCodeList = entryToCheck.Item("Internal" & gColDef.DBColumnname).ToString
                End If

                If fsCodeList <> "" Then
                    Select Case gColDef.DBColumnname
                        Case "DietID"
                            If NursingFlowsheetCodes.GetFormulaDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown() 'resynchs codeids with the grid's code constants
                            End If
                        Case "MethodID"
                            If NursingFlowsheetCodes.GetFeedingMethodDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupFeedingMethodDropDown()
                                SetupSingleSelectDropDown()
                            End If
                        Case "O2Mode", "DeliveryMode"
                            If O2DeliveryModes.GetDeliveryModeDescription(fsCodeList) = "" Then
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown()
                            End If
                        Case Else
                            Dim codeEntries = NursingFlowsheetCodes.GetEntriesFromFlowsheetCodeIDList(fsCodeList)
                            Dim listLength = fsCodeList.Split(","c).Count
                            If codeEntries.Count <> listLength Then
                                'That one code changed and we need the codes to update immediately
                                NursingFlowsheetCodes.ClearCodes()
                                SetupSingleSelectDropDown()
                            End If
                    End Select
                End If
            End If
        Next
    End Sub


    '#########Flowsheet Update Toolbar Stuff###################################################
    Private Function FlowsheetUpdateInProgress(Optional ByVal suppressMessage As Boolean = False) As Boolean
        ' Any mode other than display counts as an update in progress. The function then returns
        ' True, and unless suppressMessage is set it tells the user to Save or Cancel first.
        If DEMode <> FormModeEnum.DisplayMode Then
            If Not suppressMessage Then MsgBox("An update is in progress.  You must first press Save or Cancel.", MsgBoxStyle.OkOnly, "Update in Progress")
            FlowsheetUpdateInProgress = True
        Else
            FlowsheetUpdateInProgress = False
        End If
    End Function

    '#############references#######
    Private Sub LoadReferences()
        ' Rebuilds the references context menu from ReferenceSources for the infant's OrgID,
        ' ordered by description. Each item's Tag holds the ReferenceLocation, which
        ' ReferenceItemClicked receives through the sender.
        Dim sql As String = "SELECT * FROM ReferenceSources WHERE OrgID = " & GenericADO.SQLStr(Infant.OrgID) & " ORDER BY ReferenceDescription "
        Dim referencesDT As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql, referencesDT)
        ' Items are cleared before refilling so repeated loads do not duplicate menu entries.
        ctxReferences.MenuItems.Clear()
        For Each row As DataRow In referencesDT.Rows
            Dim item As New MenuItem(GenericADO.DbStr(row.Item("ReferenceDescription")))
            item.Tag = GenericADO.DbStr(row.Item("ReferenceLocation"))
            AddHandler item.Click, AddressOf ReferenceItemClicked
            ctxReferences.MenuItems.Add(item)
        Next
        ' The References button is enabled only when at least one source exists.
        If referencesDT.Rows.Count = 0 Then
            cmdReferences.Enabled = False
        Else
            cmdReferences.Enabled = True
        End If
    End Sub

    Private Sub RefreshIntakesFeedingLabel()
        ' Left joins from the infant to its pregnancy and to FeedingPreference codes through
        ' InternalFeedingPrefCode, so a row comes back even without a pregnancy or code. "Not
        ' Found" therefore appears only when no infant row matches PatientID and OrgID.
        Dim sqlstring As String = " Select Infants.PatientID,  Flowsheet.CodeDescription AS Description " & _
        "FROM Infants LEFT JOIN Pregnancies ON Pregnancies.PregnancyID = Infants.PregnancyID " & _
        "LEFT JOIN (Select NursingFlowSheetCodeID, Code, CodeDescription FROM NursingFlowSheetCodes WHERE CodeType = 'FeedingPreference') AS Flowsheet  ON Flowsheet.NursingFlowSheetCodeID = Pregnancies.InternalFeedingPrefCode " & "WHERE Infants.PatientID = " & GenericADO.SQLInt(Infant.PatientID) & " AND Infants.OrgID = " & GenericADO.SQLStr(Infant.OrgID)
        Dim MomLookupTable As DataTable = Nothing
        ICLADO.CreateAndFillDt(sqlstring, MomLookupTable)
        ' feedingLabelSet is set before the result is examined, so it is True even when nothing is
        ' found.
        feedingLabelSet = True
        If MomLookupTable.Rows.Count = 0 Then
            lblFeedingPreference.Text = "Feeding Preference: Not Found"
        Else
            ' The "As of" stamp uses the SQL Server's current time rather than the workstation
            ' clock.
            lblFeedingPreference.Text = "Feeding Preference: " & GenericADO.DbStr(MomLookupTable.Rows(0).Item("Description")) & vbCrLf & "(As of: " & ICLADO.SQLServerDateTime.ToStrISODateTimeFmt() & ")"
        End If
    End Sub

    Private Sub ShowMonitorImport()
        Dim strError As String = ""
        Dim dbb As System.Data.IDbConnection = ICLADO.GetConnection()
        ' The import is opened only if the NNM and HL7 interface versions pass the bidirectional
        ' check; otherwise the error text is shown and nothing opens.
        If Not GenericADO.BidirectionalVersionCheck(dbb, GarvefenAppsEnum.appNNM, GarvefenAppsEnum.appHL7Interface, strError) Then
            MsgBox("Error: " & vbNewLine & strError, , "Error")
            Exit Sub
        End If
        ' The import dialog receives the current grid's entry, its table name, the flowsheet
        ' start, the grid's mode and the infant.
        Using frm As New frmImportFromMonitor(currentGrid.Modelset.CurrentEntry, currentGrid.Definition.DBTableName, FlowsheetStartDateTime, currentGrid.DEMode, Infant)
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Supplies the clinical data menu with this form's infant.
    ''' </summary>
    Public Function GetInfantForClinicalDataMenu() As NNMInfant Implements ISupportsClinicalDataMenu.GetInfantForClinicalDataMenu
        Return Infant
    End Function

    ''' <summary>
    ''' The menu works against the form's current working date and time.
    ''' </summary>
    Public Function GetWorkingDateTime() As Date Implements ISupportsClinicalDataMenu.GetWorkingDateTime
        Return CurrentWorkingDateTime
    End Function

    Private Sub BuildClinicalDataMenusIsoITF() Implements NNM.ISupportsClinicalDataMenu.BuildClinicalDataMenus
        ' Builds the quick-links menu into RibbonMenu1, ordered by the
        ' "FlowsheetQuickLinksSortOrder" key.
        ClinicalDataMenu.BuildMenu("FlowsheetQuickLinksSortOrder", RibbonMenu1, Me)
    End Sub

    ''' <summary>
    ''' Left empty, so a reminders refresh request does nothing on this form.
    ''' </summary>
    Private Sub RefreshRemindersButtonIsoITF() Implements NNM.ISupportsClinicalDataMenu.RefreshRemindersButton
    End Sub

    Private Sub RefreshPatientInfoIsoITF() Implements NNM.ISupportsClinicalDataMenu.RefreshPatientInfo
        ' A patient info refresh simply reapplies the patient labels.
        SetPatientLabels()
    End Sub

    ''' <summary>
    ''' Left empty, so nothing runs after a clinical data menu item is called.
    ''' </summary>
    Private Sub AfterClinicalDataMenuItemCalledIsoITF() Implements NNM.ISupportsClinicalDataMenu.AfterClinicalDataMenuItemCalled
    End Sub
End Class
End Namespace
