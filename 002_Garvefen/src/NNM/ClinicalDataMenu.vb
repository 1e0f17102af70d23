' Builds clinical-data menus, as ribbon menus or drop-down menu items, from rows of the
' ClinicalDataMenu table, and opens the form that a clicked item names. The menu rows are loaded
' once into a shared modelset, and each menu works on a filtered, sorted copy of them. Each built
' item carries a ClinicalDataMenuTag that pairs the owning form with the row's model, and each
' clickable item sends its Click to CallFormFromUIElement. That handler asks the owner for the
' infant and working time, then either runs a hand-coded branch in CallSpecialForm for rows
' flagged IsSpecial or creates the named form by reflection in CallFormByName. The new form is
' shown modally, and the owner is then called back so it can refresh.
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command


Namespace NNM

    Public Class ClinicalDataMenu

        ''' <summary>
        ''' Shared by every menu and caller, and stays Nothing until it is first read or reloaded.
        ''' </summary>
        Private Shared _menuItemsModelset As mstClinicalDataMenuItem
        Public Shared Property MenuItemsModelset As mstClinicalDataMenuItem
            Get
                ' Lazy load: the first read of the property queries the whole table, and later
                ' reads reuse the same modelset.
                If _menuItemsModelset Is Nothing Then
                    ReLoadClinicalDataMenuItems()
                End If
                Return _menuItemsModelset
            End Get
            Set(value As mstClinicalDataMenuItem)
                _menuItemsModelset = value
            End Set
        End Property

        Public Shared Sub ReLoadClinicalDataMenuItems()
            ' Clearing the field and then assigning through the setter makes every later read see
            ' the new rows. Menus built earlier keep tags that point at models from the old set
            ' until they are rebuilt.
            _menuItemsModelset = Nothing
            MenuItemsModelset = New mstClinicalDataMenuItem("SELECT * FROM ClinicalDataMenu", ICLADO.GetConnection)
        End Sub

        ''' <summary>
        ''' permissionName is joined into the filter text, so it must be a column name of the menu
        ''' table. Only rows where that column equals the SQL true literal from GenericADO.SQLBool
        ''' are kept.
        ''' </summary>
        Public Shared Function GetMenuByPermissionName(permissionName As String) As DataView
            ' ToTable copies the rows into a new table, so the filter and sort set here never
            ' change the shared modelset's own view.
            Dim dv As New DataView(MenuItemsModelset.DataView.ToTable)
            dv.RowFilter = permissionName & " = " & GenericADO.SQLBool(True, True)
            Return dv
        End Function

        ''' <summary>
        ''' Each menu has its own sort-order column. A row with Null in that column is left out of
        ''' that menu, and the other rows come in ascending order. For example, values 3, Null and 1
        ''' give two items, in the order 1 then 3.
        ''' </summary>
        Public Shared Function GetMenuBySortOrderName(sortOrderName As String) As DataView
            Dim dv As New DataView(MenuItemsModelset.DataView.ToTable)
            dv.RowFilter = sortOrderName & " IS NOT NULL"
            dv.Sort = sortOrderName
            Return dv
        End Function

        Public Shared Function GetItems(formName As String) As DataView
            Dim dv As New DataView(MenuItemsModelset.DataView.ToTable)
            ' The name is quoted through GenericADO.SQLStr. Several rows may share one FormName,
            ' and all of them are returned.
            dv.RowFilter = "FormName = " & GenericADO.SQLStr(formName)
            Return dv
        End Function

        ''' <summary>
        ''' Builds a fixed two-item submenu, TaskMaintain then TaskView, by FormName rather than by
        ''' a sort-order column. Both items click through CallFormFromUIElement.
        ''' </summary>
        Public Shared Sub BuildGeneralTasksSubmenu(parentMenuItem As ToolStripMenuItem, owner As ISupportsClinicalDataMenu)
            parentMenuItem.DropDownItems.Clear()
            Dim mdl As mdlClinicalDataMenuItem
            Dim dv As New DataView(MenuItemsModelset.DataView.ToTable)
            ' A row with this FormName must exist, because Item(0) on an empty view throws. If
            ' several rows match, only the first one in view order is used.
            dv.RowFilter = "FormName= 'TaskMaintain'"
            mdl = MenuItemsModelset.FindByKeys(dv.Item(0).Item("ClinicalDataMenuID"))
            Dim tag As New ClinicalDataMenuTag(owner, mdl)

            Dim item As New ToolStripMenuItem(GenericADO.DbStr(dv.Item(0).Item("DisplayName")))
            item.Tag = tag
            ' The item's Name holds the row's ClinicalDataMenuID as text, so an item can be found
            ' by its ID.
            item.Name = GenericADO.DbInt(dv.Item(0).Item("ClinicalDataMenuID")).ToString
            AddHandler item.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
            parentMenuItem.DropDownItems.Add(item)

            Dim mdl2 As mdlClinicalDataMenuItem
            ' The same copied view is reused with a new filter, so Item(0) now refers to the
            ' TaskView row.
            dv.RowFilter = "FormName = 'TaskView'"
            mdl2 = MenuItemsModelset.FindByKeys(dv.Item(0).Item("ClinicalDataMenuID"))
            tag = New ClinicalDataMenuTag(owner, mdl2)

            Dim item2 As New ToolStripMenuItem(GenericADO.DbStr(dv.Item(0).Item("DisplayName")))
            item2.Tag = tag
            item2.Name = GenericADO.DbInt(dv.Item(0).Item("ClinicalDataMenuID")).ToString
            AddHandler item2.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
            parentMenuItem.DropDownItems.Add(item2)

        End Sub

        ''' <summary>
        ''' Ribbon version: clears the menu and adds one button per row of the given sort-order
        ''' column. Unlike the drop-down version, it has no submenu cases.
        ''' </summary>
        Public Shared Sub BuildMenu(sortOrderName As String, parentMenuItem As RibbonMenu, owner As ISupportsClinicalDataMenu)
            Dim dv As DataView = GetMenuBySortOrderName(sortOrderName)
            parentMenuItem.Items.Clear()
            For Each dr As DataRowView In dv
                Dim mdl = MenuItemsModelset.FindByKeys(dr.Item("ClinicalDataMenuID"))
                Dim tag As New ClinicalDataMenuTag(owner, mdl)

                Dim item As New C1.Win.C1Ribbon.RibbonButton(GenericADO.DbStr(dr.Item("DisplayName")))

                item.Tag = tag
                item.Name = GenericADO.DbInt(dr.Item("ClinicalDataMenuID")).ToString

                ' An IsSpecial row named Separator becomes a ribbon separator. Any other special
                ' row is added as an ordinary clickable button, and CallSpecialForm later picks
                ' its handling by FormName.
                If GenericADO.DbBool(dr.Item("IsSpecial")) Then
                    Select Case GenericADO.DbStr(dr.Item("FormName"))
                        Case "Separator"
                            Dim separator As New C1.Win.C1Ribbon.RibbonSeparator
                            parentMenuItem.Items.Add(separator)

                        Case Else
                            AddHandler item.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
                            parentMenuItem.Items.Add(item)
                    End Select
                Else
                    AddHandler item.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
                    parentMenuItem.Items.Add(item)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Drop-down version: clears the existing children and rebuilds them in sort order. It
        ''' recurses into nested submenus.
        ''' </summary>
        Public Shared Sub BuildMenu(sortOrderName As String, parentMenuItem As ToolStripMenuItem, owner As ISupportsClinicalDataMenu)
            Dim dv As DataView = GetMenuBySortOrderName(sortOrderName)
            parentMenuItem.DropDownItems.Clear()
            For Each dr As DataRowView In dv

                Dim mdl = MenuItemsModelset.FindByKeys(dr.Item("ClinicalDataMenuID"))
                Dim tag As New ClinicalDataMenuTag(owner, mdl)

                Dim item As New ToolStripMenuItem(GenericADO.DbStr(dr.Item("DisplayName")))
                item.Tag = tag
                item.Name = GenericADO.DbInt(dr.Item("ClinicalDataMenuID")).ToString

                If GenericADO.DbBool(dr.Item("IsSpecial")) Then
                    Select Case GenericADO.DbStr(dr.Item("FormName"))
                        ' A submenu header is added without a Click handler and filled by a nested
                        ' call that reads a different sort-order column. A row therefore appears
                        ' in a submenu only through its value in that submenu's own column.
                        Case "LabsSubmenu"
                            parentMenuItem.DropDownItems.Add(item)
                            BuildMenu("LabsSortOrder", item, owner)
                        Case "ExamsSubmenu"
                            parentMenuItem.DropDownItems.Add(item)
                            BuildMenu("ExamsSortOrder", item, owner)
                        Case "GeneralTasksSubmenu"
                            parentMenuItem.DropDownItems.Add(item)
                            BuildGeneralTasksSubmenu(item, owner)
                        Case "Separator"
                            Dim separator As New ToolStripSeparator
                            parentMenuItem.DropDownItems.Add(separator)
                        Case Else
                            AddHandler item.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
                            parentMenuItem.DropDownItems.Add(item)
                    End Select
                Else
                    AddHandler item.Click, AddressOf ClinicalDataMenu.CallFormFromUIElement
                    parentMenuItem.DropDownItems.Add(item)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Shared Click handler for every item built here, and for buttons whose Tag holds a
        ''' ClinicalDataMenuTag. CType fails if the Tag holds anything else.
        ''' </summary>
        Public Shared Sub CallFormFromUIElement(sender As Object, e As System.EventArgs)
            Dim tag As ClinicalDataMenuTag = Nothing
            If TypeOf (sender) Is Button Then
                tag = CType(CType(sender, Button).Tag, ClinicalDataMenuTag)
            End If
            If TypeOf (sender) Is ToolStripMenuItem Then
                tag = CType(CType(sender, ToolStripMenuItem).Tag, ClinicalDataMenuTag)
            End If
            If TypeOf (sender) Is RibbonButton Then
                tag = CType(CType(sender, RibbonButton).Tag, ClinicalDataMenuTag)
            End If
            Dim mdlMenuItem As mdlClinicalDataMenuItem = tag.MenuItemModel
            ' The infant and working time are read from the owner at click time, not at build
            ' time, so the owner's current patient and time are used.
            Dim infant As NNMInfant = tag.OwningForm.GetInfantForClinicalDataMenu
            Dim workingDateTime As DateTime = tag.OwningForm.GetWorkingDateTime
            Dim owningForm As New Form
            Dim formName As String = GenericADO.DbStr(mdlMenuItem.Item("formname"))
            ' The IsSpecial flag is read from the model stored in the tag, not from the menu view.
            If GenericADO.DbBool(mdlMenuItem.Item("IsSpecial")) Then
                CallSpecialForm(tag.OwningForm, formName, infant, workingDateTime, mdlMenuItem)
            Else
                ' A non-special form must have a constructor taking (NNMInfant, DateTime). The
                ' row's AffectsReminders and RefreshPatientInfo columns decide which refreshes the
                ' owner gets after the dialog closes.
                CallFormByName(tag.OwningForm, formName, {infant, workingDateTime},
                               mdlMenuItem.FieldBool("AffectsReminders"), mdlMenuItem.FieldBool("RefreshPatientInfo"))
            End If

        End Sub

        ''' <summary>
        ''' Hand-coded openings for special rows, chosen by FormName. Each branch builds its own
        ''' arguments and decides which owner callbacks to run.
        ''' </summary>
        Private Shared Sub CallSpecialForm(owningForm As System.Windows.Forms.Form, formName As String, infant As NNMInfant _
                                           , workingDateTime As DateTime, mdlMenuItem As mdlClinicalDataMenuItem)
            Select Case formName
                Case "frmNNMDemographicsOBHistory"
                    ' Patient-info refresh is passed as False because the infant is reloaded
                    ' below. AfterClinicalDataMenuItemCalled therefore runs once inside
                    ' CallFormByName and once more after the reload.
                    CallFormByName(owningForm, "frmNNMDemographicsOBHistory", {infant}, mdlMenuItem.FieldBool("AffectsReminders"), False)
                    'Re-select the patient so that changed maternal information is shown.
                    Dim iPatient As New NNMInfant(NNMConfig.NNMConfigItem("SiteOrgID"), infant.PatientID, "frminitialentry.load_patient_info")
                    ' These casts need the owner to be a frmNNMPtBase that implements
                    ' ISupportsClinicalDataMenu, with no type check beforehand.
                    CType(owningForm, frmNNMPtBase).ResetInfant(iPatient)
                    CType(owningForm, ISupportsClinicalDataMenu).RefreshPatientInfo()
                    CType(owningForm, ISupportsClinicalDataMenu).AfterClinicalDataMenuItemCalled()
                Case "Garvefen.NNM.EventFlowsheet.frmEventFlowsheetPicker"
                    ' When the check returns False, nothing is opened.
                    If Garvefen.NNM.EventFlowsheet.EventFlowsheetFunctions.CheckForFlowsheetAndPrompt() = False Then
                        Exit Sub
                    End If
                    Dim fs As Garvefen.NNM.EventFlowsheet.mdlEventFlowsheet = Garvefen.NNM.EventFlowsheet.frmEventFlowsheetPicker.NewEventFlowsheet(infant, Nothing, Nothing)
                    ' A Nothing result from NewEventFlowsheet opens nothing. Otherwise the
                    ' flowsheet form gets the new model and the reminders are refreshed.
                    If fs IsNot Nothing Then
                        CallFormByName(owningForm, "Garvefen.NNM.EventFlowsheet.frmEventFlowsheet", {fs}, True)
                    End If
                Case "FamilyHealthHistory"
                    ' With the config flag off, the dialog runs on the local connection with the
                    ' local infant, and the branch ends here.
                    If Not CBool(NNMConfig.NNMConfigItem("FHHUseNeoDataDb")) Then
                        Dim frmFM As New frmNNMFamilyHealthHistory(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, infant)
                        frmFM.ShowDialog()
                        If TypeOf owningForm Is ISupportsClinicalDataMenu Then
                            CType(owningForm, ISupportsClinicalDataMenu).AfterClinicalDataMenuItemCalled()
                        End If
                        Exit Sub
                    End If
                    Dim msg = ""
                    ' Each step must pass before the next one runs: open the secondary connection
                    ' NdCn, check the versions, confirm the user is active, then find the patient
                    ' by medical record number. Any failure shows a message and stops.
                    If NeoDataIntegration.EnsureNdCnOpen(NNMGlobals.CurrentUser.MedicalStaffID, ICLADO.GetConnection, Garvefen.NeoData.NDInterop.NdCn, msg) Then
                        If GenericADO.BidirectionalVersionCheck(Garvefen.NeoData.NDInterop.NdCn, GarvefenAppsEnum.appNeodata, GarvefenAppsEnum.appNNM, msg) Then
                            If Garvefen.NeoData.NDUsers.UserActive(Garvefen.NeoData.NDInterop.NdCn, NNMGlobals.CurrentUser.MedicalStaffID) Then
                                Dim ndPt As Integer = modNNMInfant.GetNDPatientID(Garvefen.NeoData.NDInterop.NdCn, infant.MedicalRecordNumber)
                                ' A patient ID of 0 or less is treated as not found on the
                                ' secondary connection.
                                If ndPt > 0 Then
                                    Dim ndInf As New Garvefen.NeoData.NDInfant(Garvefen.NeoData.NDInterop.NdCn, ndPt)
                                    Dim frmFM As New frmNNMFamilyHealthHistory(Garvefen.NeoData.NDInterop.NdCn,
                                                                               GarvefenAppsEnum.appNeodata,
                                                                               NNMGlobals.CurrentUser.MedicalStaffID,
                                                                               ndInf)
                                    frmFM.ShowDialog()
                                    If TypeOf owningForm Is ISupportsClinicalDataMenu Then
                                        CType(owningForm, ISupportsClinicalDataMenu).AfterClinicalDataMenuItemCalled()
                                    End If
                                    Exit Sub
                                Else
                                    modMsgBox.MsgBox("The Medical Record Number of " & infant.MedicalRecordNumber &
                                                         " cannot be found in the NeoData Database." & vbCrLf & vbCrLf &
                                                         "Please verify that the patient was admitted into NeoData and that the Medical Record Number matches the value entered into Neonatal Notes Mangers.",
                                                     vbCritical, "Patient Not Found In NeoData")
                                    Exit Sub
                                End If
                            Else
                                modMsgBox.MsgBox("Unable to access the Family Health History feature." & vbCrLf & vbCrLf &
                                                     "The login account " & NNMGlobals.CurrentUser.MedicalStaffID &
                                                     " does not exist or is not active within NeoData.  Consult your System Administrator or Technical Support staff for assistance.",
                                                 vbCritical, "No Access")
                                Exit Sub
                            End If
                        Else
                            modMsgBox.MsgBox(msg, vbCritical, "Version Check Error")
                            Exit Sub
                        End If
                    Else
                        modMsgBox.MsgBox(msg, vbCritical, "Database Connection Error")
                    End If

                Case "TaskMaintain"
                    Dim frmTask As New ChecklistTool.Proxy.FrmTask
                    ' The task form's defaults come from the owner's working time. For example, a
                    ' working time of 14:05 gives DefaultTime "14:05".
                    frmTask.DoAudit = NNMConfig.NNMConfigItem("AuditTrailOn")
                    frmTask.DefaultDate = workingDateTime
                    frmTask.DefaultTime = Format(workingDateTime, "HH:mm")
                    frmTask.Show(1)
                    If TypeOf owningForm Is ISupportsClinicalDataMenu Then
                        ' After the task form, the reminders button is refreshed before the
                        ' general callback runs.
                        CType(owningForm, ISupportsClinicalDataMenu).RefreshRemindersButton()
                        CType(owningForm, ISupportsClinicalDataMenu).AfterClinicalDataMenuItemCalled()
                    End If

                Case "TaskView", "frmScoringSummaryFlowsheet"
                    Dim startDateTime As DateTime
                    Dim endDateTime As DateTime
                    ' TaskView covers at most the last seven days of the active admission, ending
                    ' at discharge or now. For example, 10 days after admit the start is now minus
                    ' 7 days, and 3 days after admit the start is the admit time.
                    If formName = "TaskView" Then
                        If infant.ActiveAdmission.IsDischarged Then
                            endDateTime = infant.ActiveAdmission.DischargeDateTime.Value
                        Else
                            endDateTime = Now
                        End If
                        If endDateTime.AddDays(-7) < infant.ActiveAdmission.AdmitDateTime.Value Then
                            startDateTime = infant.ActiveAdmission.AdmitDateTime.Value
                        Else
                            startDateTime = endDateTime.AddDays(-7)
                        End If
                    End If
                    If formName = "frmScoringSummaryFlowsheet" Then
                        ' The scoring summary covers one flowsheet day. If the computed start is
                        ' 07:00, the end is 06:59 the next day.
                        startDateTime = Garvefen.Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(workingDateTime)
                        endDateTime = startDateTime.AddDays(1).AddMinutes(-1)
                    End If
                    ' Both cases open the same form with a four-argument constructor (infant,
                    ' start, end, True) and refresh the reminders.
                    CallFormByName(owningForm, "frmScoringSummary", {infant, startDateTime, endDateTime, True}, True)

                Case "frmNutritionCalculations"
                    Dim genDate As DateTime = Garvefen.Flowsheet.FlowsheetFunctions.FlowsheetFunctions.DetermineFlowsheetStartDateTimeForDateTime(workingDateTime)
                    ' Only the date part is passed, so a working time of 14:30 arrives as midnight
                    ' of the same day.
                    CallFormByName(owningForm, "frmNutritionCalculations", {infant, workingDateTime.Date})

                ' A special FormName not listed above does nothing when clicked.
                Case Else

            End Select
        End Sub

        Public Shared Sub CallFormByName(owner As Form, ByVal formName As String, params As CallFormParameters)
            ' The parameters are wrapped in a one-element array, so the target form needs a
            ' constructor that takes one CallFormParameters.
            CallFormByName(owner, formName, {params})
        End Sub

        ''' <summary>
        ''' Creates the form by name, shows it modally and disposes of it. If the owner implements
        ''' ISupportsClinicalDataMenu, it then runs the chosen refreshes and always calls
        ''' AfterClinicalDataMenuItemCalled last.
        ''' </summary>
        Public Shared Sub CallFormByName(ByVal owner As Form, ByVal formName As String, argsList As Object(), Optional ByVal RefreshReminders As Boolean = False, Optional ByVal RefreshPatientInfo As Boolean = False)
            Dim frm As New Form
            frm = CreateForm(formName, argsList)
            ' When the form cannot be created, the user is told and no owner callback runs.
            If frm Is Nothing Then
                modMsgBox.MsgBox("This form " & formName & " does not yet exist or there is no constructor with the specified parameter list.   This should not have happened.  Please contact Garvefen Technical Support and report this error.", vbOKOnly, "Form Error")
            Else
                frm.ShowDialog()
                ' The callbacks run only after the dialog has closed and been disposed, so the
                ' owner refreshes against data the dialog has already saved.
                frm.Dispose()
                If TypeOf owner Is ISupportsClinicalDataMenu Then
                    If RefreshReminders Then CType(owner, ISupportsClinicalDataMenu).RefreshRemindersButton()
                    If RefreshPatientInfo Then CType(owner, ISupportsClinicalDataMenu).RefreshPatientInfo()
                    CType(owner, ISupportsClinicalDataMenu).AfterClinicalDataMenuItemCalled()
                End If
            End If

        End Sub

        ''' <summary>
        ''' Names without a dot get the Garvefen.NNM prefix, so "frmScoringSummary" becomes
        ''' "Garvefen.NNM.frmScoringSummary"; dotted names are used as given. Type.GetType without an
        ''' assembly name searches only the calling assembly and mscorlib. An unknown type or no
        ''' constructor matching argsList returns Nothing. An exception thrown inside the constructor
        ''' is passed on to the caller, wrapped in a TargetInvocationException.
        ''' </summary>
        Private Shared Function CreateForm(ByVal formName As String, argsList As Object()) As Object
            Try
                If Not formName.Contains(".") Then
                    formName = "Garvefen.NNM." & formName
                End If
                Return Activator.CreateInstance(Type.GetType(formName), argsList)
            Catch ex As System.Reflection.TargetInvocationException
                Throw
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Argument bundle for forms whose constructor takes one CallFormParameters instead of separate
    ''' values.
    ''' </summary>
    Public Class CallFormParameters

        Public Shared Function ForReminderView(Infant As NNMInfant, WorkingDateTime As DateTime, RelatedReminderID As Integer) As CallFormParameters
            Dim dest As New CallFormParameters
            dest.Infant = Infant
            dest.WorkingDateTime = WorkingDateTime
            dest.RelatedReminderID = RelatedReminderID
            Return dest
        End Function
        Public Property Infant As NNMInfant = Nothing
        ''' <summary>
        ''' Nothing on a DateTime property gives DateTime.MinValue, so an unset working time is that
        ''' minimum value.
        ''' </summary>
        Public Property WorkingDateTime As DateTime = Nothing
        ''' <summary>
        ''' -1 is the default when no reminder is related.
        ''' </summary>
        Public Property RelatedReminderID As Integer = -1

    End Class

    ''' <summary>
    ''' Stored in each menu item's Tag by the Build methods and read back by CallFormFromUIElement,
    ''' which uses OwningForm for the infant, the working time and the callbacks, and MenuItemModel
    ''' for the form name and flags.
    ''' </summary>
    Public Class ClinicalDataMenuTag
        Public Property OwningForm As ISupportsClinicalDataMenu
        Public Property MenuItemModel As mdlClinicalDataMenuItem

        Public Sub New(owningForm As ISupportsClinicalDataMenu, mdl As mdlClinicalDataMenuItem)
            Me.OwningForm = owningForm
            MenuItemModel = mdl
        End Sub
    End Class

End Namespace
