' Lists reminders in a grid, read from the ListReminders table joined to Infants and narrowed by
' radio-button groups for who, schedule and status, plus optional patient and task-code limits. On
' load the As Of date and time come from the server clock. Init_Filters then picks the filter
' defaults, and Fill_Grid builds and runs the SQL, rebinds the grid and calls Set_Buttons to set
' which buttons show and which are enabled. The New, Edit, Delete and Do handlers open another
' screen or delete a record, then call Fill_Grid again so the grid shows the change. Whether an
' infant was passed, and whether ReminderCodeID is empty, decide which filters are locked and
' which buttons show.
Option Strict On

Imports Garvefen.NNM.ChecklistTool.Proxy
Imports Garvefen.NNM.Reminders
Imports System.Windows.Forms

Namespace NNM
Public Class frmReminders

#Region " Properties "

    ''' <summary>
    ''' Scans Application.OpenForms for any instance of this form, whatever infant or code it was
    ''' opened with, and returns True on the first one found.
    ''' </summary>
    Public Shared Function IsShowing() As Boolean
        For Each form As Form In Application.OpenForms
            If TypeOf form Is frmReminders Then Return True
        Next
        Return False
    End Function
    Private Property dvGrd As DataView = Nothing

    Private _ReminderCodeID As String
    ''' <summary>
    ''' This property must be set to determine which reminders will be displayed in the grid and to determine if 
    ''' the screen is in "ad hoc" scheduling mode.
    ''' </summary>
    ''' <remarks>If it is an empty string when the screen is run, all reminders for the infant + logged in user/job are displayed and the 
    ''' Do button is shown.  If not an empty string, only reminders for the infant with the specified 
    ''' reminder type are displayed, the screen is in "ad hoc" scheduling mode and the Do button is hidden.</remarks>
    Public ReadOnly Property ReminderCodeID() As String
        Get
            Return _ReminderCodeID
        End Get
    End Property

    Private _WorkingDateTime As Date
    Public ReadOnly Property WorkingDateTime() As Date
        Get
            Return _WorkingDateTime
        End Get
    End Property

#End Region

#Region " Standard Properties and Methods "

    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    Private _securityLevelFound As Boolean = False
    ''' <summary>
    ''' Computed on first read and then cached through _securityLevelFound, so later changes to
    ''' PermissionID or Infant do not change the value. When an infant is present, the
    ''' infant-specific privilege lookup is used.
    ''' </summary>
    Public Overrides ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
        Get
            If Not _securityLevelFound Then
                If Not Infant Is Nothing Then
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(Me.PermissionID, Infant)
                Else
                    _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(Me.PermissionID)
                End If
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property

    Private _viewAuditDone As Boolean = False
    ''' <summary>
    ''' Writes one view audit record per form instance: only at run time, only when the user has
    ''' some access, and only on the first call, guarded by _viewAuditDone.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If Not Me.DesignMode Then
            If SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                If Not _viewAuditDone Then
                    Dim displayedPermissionID As String = NNMPrivilegeCollection.FindPermissionName(Me.PermissionID)
                    If Not Infant Is Nothing Then
                        clsNNMAudit.AuditNNMCreateViewRecord(CType(Infant, NNMInfant).PatientID, displayedPermissionID)
                    Else
                        clsNNMAudit.AuditNNMCreateViewRecord(displayedPermissionID)
                    End If
                    _viewAuditDone = True
                End If
            End If
        End If
        ' PermissionID is cleared only for the base call and then restored to the same ID that was
        ' passed to the base constructor. SecurityLevel was read above, before the clearing, so
        ' its cached value comes from the real ID.
        Me.PermissionID = ""
        MyBase.SetVisibleCore(value)
        Me.PermissionID = "frmReminders"
    End Sub

#End Region

    ''' <summary>
    ''' Infant may be Nothing; then the grid covers every patient in the user's org, and New, Edit,
    ''' Delete and Do are hidden. ReminderCodeID and WorkingDateTime are read later by Init_Filters,
    ''' Set_Buttons, Fill_Grid and the Do handler.
    ''' </summary>
    Public Sub New(ByVal Infant As NNMInfant, ByVal ReminderCodeID As String, ByVal WorkingDateTime As DateTime)
        MyBase.New(Infant, "frmReminders")
        Me.InitializeComponent()

        _ReminderCodeID = ReminderCodeID
        _WorkingDateTime = WorkingDateTime
    End Sub

    Private Sub frmReminders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Infant Is Nothing Then
            Me.Text = "Reminders  -  " & CType(Infant, NNMInfant).FullName & "   " & WorkingDateTime.ToStrISODateFmt() & "   -  LOGGED IN USERID: " & Me.UserID
        End If

        ' The server clock is split into the date picker and the time-of-day picker; Fill_Grid
        ' joins them back into one value for the schedule filter.
        Dim currSvrDateTime As Date = ICLADO.SQLServerDateTime
        dtDate.Value = currSvrDateTime.Date
        tmTime.Value = currSvrDateTime.TimeOfDay

        ' Must run before Fill_Grid, because the query is built from the radio-button states set
        ' here.
        Init_Filters()

        Fill_Grid()
    End Sub

#Region "Filter"

    ''' <summary>
    ''' With an infant the For default is All; without one it is User Or Job. Status defaults to
    ''' Open in both cases.
    ''' </summary>
    Private Sub Init_Filters()
        If Not Infant Is Nothing Then
            rbForAll.Checked = True
            rbStatusOpen.Checked = True
        Else
            rbForUserOrJob.Checked = True
            rbStatusOpen.Checked = True
        End If
        ' A non-empty reminder code forces All in every group and disables the groups, so the list
        ' always shows every reminder of that type for the patient.
        If CStr(Me.ReminderCodeID) <> "" Then
            Me.rbForAll.Checked = True
            Me.gbFor.Enabled = False
            Me.rbScheduleAll.Checked = True
            Me.gbSchedule.Enabled = False
            Me.rbStatusAll.Checked = True
            Me.gbStatus.Enabled = False
        Else
            ' The setting is lowercased before matching; any value other than the three cases
            ' leaves the schedule buttons as the designer set them.
            Dim defaultStatus As String = NNMConfig.NNMConfigItem("ReminderScreenStatusDefault").ToLower
            Select Case defaultStatus
                Case "past due"
                    Me.rbSchedulePastDue.Checked = True
                Case "due"
                    Me.rbScheduleDue.Checked = True
                Case "all"
                    Me.rbScheduleAll.Checked = True
                Case Else
                    'no setting made
            End Select
        End If
    End Sub

#End Region

#Region "Buttons"

    ''' <summary>
    ''' Works in three passes: visibility from infant and code, enablement from row count, then the
    ''' security check. The security pass runs last so it overrides the row-count pass; for example,
    ''' a read-only user with three rows gets Edit, Delete and New disabled while Do stays enabled.
    ''' </summary>
    Private Sub Set_Buttons()
        If Infant Is Nothing Then
            Me.cmdNew.Visible = False
            Me.cmdEdit.Visible = False
            Me.cmdDelete.Visible = False
            Me.cmdDo.Visible = False
        Else
            Me.cmdNew.Visible = True
            Me.cmdEdit.Visible = True
            Me.cmdDelete.Visible = True
            If Me.ReminderCodeID <> "" Then
                Me.cmdDo.Visible = False
            Else
                Me.cmdDo.Visible = True
            End If
        End If

        'delete, edit, do
        If Me.grdReminders.RowCount = 0 Then
            Me.cmdDelete.Enabled = False
            Me.cmdEdit.Enabled = False
            Me.cmdDo.Enabled = False
        Else
            Me.cmdDelete.Enabled = True
            Me.cmdEdit.Enabled = True
            Me.cmdDo.Enabled = True
        End If

        'change to read only if indicated
        If Me.SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            Me.cmdDelete.Enabled = False
            Me.cmdEdit.Enabled = False
            Me.cmdNew.Enabled = False
        End If

    End Sub

#End Region

#Region "Grid"

    ''' <summary>
    ''' Keeps the current sort column, or TargetDateTime when none is set, and unbinds the grid
    ''' before requerying. Each criteria fragment starts with "and", so the fragments can be
    ''' appended after the OrgID condition in any order.
    ''' </summary>
    Private Sub Fill_Grid()
        Dim SortCol As String = StrIfEmpty(Me.grdReminders.SortStr, "TargetDateTime")
        Me.grdReminders.SetDataBinding(Nothing, "", True)

        Dim patientIDCriteria As String = ""
        Dim scheduleCriteria As String = ""
        Dim userCriteria As String = ""
        Dim orderedCriteria As String = ""
        Dim taskCodeCriteria As String = ""
        Dim statusCriteria As String = ""

        'determine schedule criteria values
        Dim filterDateTime As DateTime
        ' The As Of value is needed only by Past Due and Due. If it is missing, the method returns
        ' after the grid was unbound, so the grid stays empty and Set_Buttons is not called.
        If rbSchedulePastDue.Checked = True Or rbScheduleDue.Checked = True Then
            If dtDate.ValueIsDbNull Or tmTime.ValueIsDbNull Then
                MsgBox("As Of date and time must be entered", MsgBoxStyle.Critical, "Error Message")
                Exit Sub
            End If
            filterDateTime = GenericADO.DbDateTimeCombine(dtDate.Value, tmTime.Value)
        End If

        'get the criteria
        orderedCriteria = ""
        'patient
        If Not Infant Is Nothing Then
            patientIDCriteria = " and ListReminders.PatientID = " & GenericADO.SQLInt(CType(Infant, NNMInfant).PatientID)
        End If
        'user/job
        If Me.rbForUser.Checked Then
            userCriteria = " and RemindUserID = " & GenericADO.SQLStr(Me.UserID)
        ElseIf Me.rbForUserOrJob.Checked = True Then
            userCriteria = " and (RemindUserID = " & GenericADO.SQLStr(Me.UserID) & " or RemindStaffTypeID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.StaffTypeID) & ")"
        End If
        'schedule
        If Me.rbSchedulePastDue.Checked Then
            ' Past Due keeps reminders whose target is before the As Of moment.
            scheduleCriteria = " and targetdatetime < " + GenericADO.SQLDateTime(filterDateTime, True)
        ElseIf Me.rbScheduleDue.Checked Then
            ' Due also keeps reminders whose reminder window has opened. RemindHoursBefore / 24
            ' turns hours into days for the SQL datetime subtraction. Example: target 14:00 with 6
            ' hours gives 08:00, so the reminder is included for As Of 09:00 and excluded for
            ' 07:00.
            scheduleCriteria = " and ((targetdatetime < " + GenericADO.SQLDateTime(filterDateTime, True) _
                + ") Or (RemindHoursBefore Is Not null And (targetdatetime - (cast(RemindHoursBefore as real) / 24)) < " + GenericADO.SQLDateTime(filterDateTime, True) + ") ) "
        End If
        'status
        If rbStatusOpen.Checked Then
            ' Open means not completed and not marked as not needed.
            statusCriteria = " And (CompletionDate Is null And NotNeeded = 0) "
        End If
        'reminder type
        If Me.ReminderCodeID <> "" Then
            taskCodeCriteria = " And ListReminders.TaskCodeID = " & GenericADO.SQLStr(Me.ReminderCodeID)
        End If

        'create the where condition for the sql to pull records
        orderedCriteria = patientIDCriteria & scheduleCriteria & userCriteria & statusCriteria & taskCodeCriteria

        'create the sql
        Dim sql As System.Text.StringBuilder = New System.Text.StringBuilder
        sql.AppendLine(" SELECT ListReminders.ReminderID, ")
        sql.AppendLine("        ListReminders.ReminderText                                             AS reminder, ")
        sql.AppendLine("        Infants.LastName + ', ' + Infants.FirstName + ' ' + Infants.MiddleName AS patient, ")
        sql.AppendLine("        ListReminders.TargetDateTime, ")
        sql.AppendLine("        ListReminders.CompletionDateTime, ")
        sql.AppendLine("        ListReminders.NotNeeded, ")
        sql.AppendLine("        ListReminders.RemindUserID, ")
        sql.AppendLine("        ListReminders.RemindStaffTypeID, ")
        sql.AppendLine("        ListReminders.TaskCodeID, ")
        sql.AppendLine("        ListReminders.TaskCodeQualifierID ")
        sql.AppendLine(" FROM   ListReminders ")
        ' The outer join keeps reminders that have no matching Infants row.
        sql.AppendLine("        LEFT OUTER JOIN Infants ")
        sql.AppendLine("                     ON ListReminders.OrgID = Infants.OrgID ")
        sql.AppendLine("                        AND ListReminders.PatientID = Infants.PatientID ")
        sql.AppendLine(" WHERE  ListReminders.OrgID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID))
        sql.AppendLine(orderedCriteria)

        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt(sql.ToString, dt, Nothing)
        ' The sort string is set again after rebinding, and Set_Buttons runs last because it reads
        ' the new row count.
        Me.grdReminders.SetDataBinding(dt, "", True)
        Me.grdReminders.SortStr = SortCol
        Set_Buttons()
    End Sub

#End Region

#Region "Screen buttons and grid double click"

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Fill_Grid()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds a new Reminders entry seed for the current infant and opens it modally. The grid is
    ''' refreshed however the dialog closes.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim mr As mdlReminder = New mdlReminder(ModelDataSeed.CreateEntrySeed(Infant, "Reminders"))
        Dim frm As frmRemindersEnter = New frmRemindersEnter(mr)
        frm.ShowDialog()
        Fill_Grid()
    End Sub

    ''' <summary>
    ''' Acts only when an infant is present and the click falls on a data row (RowContaining above
    ''' -1). It reuses the Edit handler, which does not read its arguments.
    ''' </summary>
    Private Sub grdReminders_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdReminders.MouseDoubleClick
        Dim y As Integer = e.Y
        If Not Infant Is Nothing Then
            If Me.grdReminders.RowContaining(y) > -1 Then
                cmdEdit_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a positive ReminderID counts as a selection. The record is read again by OrgID and
    ''' ReminderID, so a reminder removed since the last refresh gives the not-located message, and
    ''' the grid is refreshed in both cases.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim reminderID As Integer = GenericADO.DbInt(Me.grdReminders("ReminderID"))
        If reminderID > 0 Then
            Dim filter As String = "OrgID = " & GenericADO.SQLStr(CType(Infant, NNMInfant).OrgID) & " AND " _
                & "ReminderID = " & GenericADO.SQLInt(reminderID)
            Dim mdls As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("Reminders", filter, Infant)
            If Not mdls Is Nothing Then
                Dim mr As mdlReminder = New mdlReminder(mdls)
                Dim frm As frmRemindersEnter = New frmRemindersEnter(mr)
                frm.ShowDialog()
            Else
                MsgBox("The selected reminder could not be located for editing.", MsgBoxStyle.OkOnly, "Status Message")
            End If
            Fill_Grid()
        Else
            MsgBox("Select a reminder to edit first.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    ''' <summary>
    ''' The record is loaded before the confirmation prompt, and any answer other than No goes
    ''' ahead. Validation and delete errors are shown from mr.Err, and the grid is refreshed only
    ''' after a successful delete.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim reminderID As Integer = GenericADO.DbInt(Me.grdReminders("ReminderID"))
        If reminderID > 0 Then
            Dim filter As String = "OrgID = " & GenericADO.SQLStr(CType(Infant, NNMInfant).OrgID) & " AND " _
                & "ReminderID = " & GenericADO.SQLInt(reminderID)
            Dim mr As mdlReminder = New mdlReminder(ModelDataSeed.GetEntrySeed(Infant, "Reminders", filter))
            If MsgBox("Are you sure you want to delete the selected reminder?", MsgBoxStyle.YesNo, "Status Check") <> MsgBoxResult.No Then
                If Not mr.ValidateEntryForDelete() Then
                    MsgBox(mr.Err.Description, MsgBoxStyle.Critical, mr.Err.Title)
                    Exit Sub
                End If
                If Not mr.Delete() Then
                    MsgBox("Error occurred while attempting to delete the reminder: " & vbNewLine & mr.Err.Description, MsgBoxStyle.Critical, mr.Err.Title)
                    Exit Sub
                Else
                    Fill_Grid()
                End If
            End If
        Else
            MsgBox("Select a reminder to delete first.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    ''' <summary>
    ''' Checks are made in order: already completed, no task code (ad hoc), an inactive general
    ''' task, then the related form from TaskCodesForSystem decides which screen opens.
    ''' </summary>
    Private Sub cmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDo.Click
        Dim reminderID As Integer = GenericADO.DbInt(Me.grdReminders("ReminderID"))
        If reminderID > 0 Then

            'get data to determine action
            Dim taskCodeID As String = GenericADO.DbStr(Me.grdReminders("TaskCodeID")).ToLower.Trim
            Dim taskQual As String = GenericADO.DbStr(Me.grdReminders("TaskCodeQualifierID")).ToLower.Trim

            'action
            If GenericADO.DbDate(Me.grdReminders("CompletionDateTime")) > Nothing Then
                MsgBox("The task related to this reminder has already been performed.", MsgBoxStyle.OkOnly, "Status Message")
            ElseIf taskCodeID <> "" Then
                ' For a general task, the qualifier names the TaskCodes row whose Active flag must
                ' be true before the task can be done.
                If taskCodeID = "general task" Then
                    Dim active As Boolean = GenericADO.DbBool(ICLADO.ExecScalar("SELECT Active FROM TaskCodes " _
                        & "WHERE TaskCodeID = " & GenericADO.SQLStr(taskQual), Nothing, False))
                    If Not active Then
                        MsgBox("This Task is currently inactive, it cannot be completed.", MsgBoxStyle.OkOnly, "Status Message")
                        Exit Sub
                    End If
                End If
                Dim rf As String = GenericADO.DbStr(ICLADO.ExecScalar("select RelatedForm from TaskCodesForSystem " & _
                                                                      "where TaskCodeID = " & GenericADO.SQLStr(taskCodeID), Nothing, False))
                ' The RelatedForm compares are case-sensitive; an empty result is treated as an ad
                ' hoc reminder.
                If rf = "" Then
                    MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", MsgBoxStyle.OkOnly, "Status Message")
                    Exit Sub
                ElseIf rf = "frmTask" Then

                    Dim frm As FrmTask = New FrmTask
                    With frm
                        ' The configuration string is converted to Boolean to turn auditing on or
                        ' off for the task screen.
                        .DoAudit = CType(NNMConfig.NNMConfigItem("AuditTrailOn"), Boolean)
                        .DefaultDate = WorkingDateTime.Date
                        .DefaultTime = WorkingDateTime.ToStrISOTimeFmt
                        .DefaultTaskCode = taskQual
                        .ReadOnlyMode = (NNM.NNMPrivileges.GetNNMPrivilegeLevel("frmTask") = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel)
                        .Show(1)
                    End With

                Else

                    ' This form name opens frmMaintainPediatrician directly; any other name is
                    ' opened by name with the infant and working date passed as an object array.
                    If rf = "frmInfantAdmitShort" Then
                        Dim frm As frmMaintainPediatrician = New frmMaintainPediatrician(Infant, WorkingDateTime)
                        frm.ShowDialog()
                    Else
                        ClinicalDataMenu.CallFormByName(Me, rf, New Object() {Infant, WorkingDateTime}, False, False)
                    End If

                End If
                ' Refreshes the grid after any of the screens above has been opened.
                Fill_Grid()
            Else
                MsgBox("This is an ad hoc reminder.  There is no associated screen for this reminder.", MsgBoxStyle.OkOnly, "Status Message")
            End If
        Else
            MsgBox("Select a reminder first.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Reminders_Screen.htm")
    End Sub

#End Region

End Class
End Namespace
