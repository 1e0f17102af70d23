' Lets a user pick filters for the General Tasks Crystal Report and open its print preview, either
' for the infant given to the constructor or for all infants when that infant is Nothing. The load
' handler fills the task-code and department combo boxes, and in single-infant mode the
' specific-task combo box; picking a specific task disables and clears the task and date filters.
' On print preview the date range is validated, BuildSelectText turns the controls into a record
' selection formula joined by SpliceWithSep, and the report is audited and shown. SecurityLevel is
' looked up once and cached, and SetVisibleCore uses it to audit the first view and to stop the
' form showing without access.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Input
Imports VB = Microsoft.VisualBasic
Imports ICLADO = Garvefen.NNM.NNMDataObjects.DataAccessObjects
Imports ICLBusObj = Garvefen.NNM.NNMDataObjects.BusinessObjects
Imports Garvefen.ICL.Common.ADO
Imports Garvefen.ICL.Common.Utilities.DateTimeUtilities
Imports Garvefen.NNM.UserRolesAndSecurity


Namespace NNM
Public Class rptGeneralTasks
    Inherits frmNNMPtBase


    Private _AllInfants As Boolean  'Indicated if all Infants is being reported, or just the infant that was passed in

    Private _PassRptOptionShowUser As String = ""
    Private _PassRptOptionShowComments As String = ""

    Private Sub rptGeneralTasks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Fill Combo Boxes

        'Task Code
        Dim strSQLTask As String
        ' Only task codes not reserved for system use are offered, sorted by description;
        ' TaskCodeID becomes the value BuildSelectText filters on.
        strSQLTask = "SELECT * FROM TaskCodes  where SystemUse = 0 order by TaskDescription "
        FillComboBoxSQL(cmbTask, ICLADO.GetConnection, strSQLTask, "TaskDescription", "TaskCodeID", True)


        'Label for Department
        lblDepartment.Text = NNMConfig.NNMConfigItem("DeptLabel") & ":"

        'Fill Department
        Dim strSql As String
        strSql = "SELECT * FROM Departments  where Active = 1 and OurService = 1 order by DeptName "
        FillComboBoxSQL(cmbDepartment, ICLADO.GetConnection, strSql, "DeptName", "DepartmentID", True)

        'Task Listing

        'If a single Infant is being reported
        If Not _AllInfants Then
            Dim strTaskSQL As String
            ' Each entry reads as the task description followed by its start date in style 101
            ' (mm/dd/yyyy) and its start time in parentheses. Because the ordering is on this
            ' text, entries sort by description first and then by the date as text. TaskID is the
            ' value BuildSelectText uses.
            strTaskSQL = "SELECT TaskID, TaskDescription + ' (' + convert(varchar, (StartDate), 101) " & _
              "+ ' ' + StartTime + ')' AS DescriptionDateTime " & _
              "FROM Tasks " & _
              "WHERE PatientID = " & ICLADO.SQLInt(Infant.PatientID) & " " & _
              "ORDER BY DescriptionDateTime"
            FillComboBoxSQL(cmbSpecificTask, ICLADO.GetConnection, strTaskSQL, "DescriptionDateTime", "TaskID", True)
            fmePatients.Visible = False
            fmePatients.Visible = False
        Else
            ' In all-infants mode the specific-task picker is hidden and never filled, so
            ' BuildSelectText takes its combined-filter branch.
            lblSpecificTask.Visible = False
            cmbSpecificTask.Visible = False
        End If

    End Sub

    Public Sub New(ByVal infant As NNMInfant, ByVal workingDate As Date)
        MyBase.New(infant, _
                   UserRoles.PermissLevelName.frmTaskView)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' A Nothing infant switches the whole form into all-infants mode, which the load, print
        ' and selection code all branch on.
        If infant Is Nothing Then
            _AllInfants = True
        Else
            _AllInfants = False
        End If

    End Sub
    'PtGUI Framework Implements to allow Securiy Privileges to be checked
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    Private _securityLevelFound As Boolean = False   'Will only load after first request. This allows it to be set after creation
    Public Overrides ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
        Get
            ' The separate flag is needed because the cached level value alone cannot show whether
            ' the lookup has run yet.
            If Not _securityLevelFound Then
                _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(PermissionID)
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property
    Private _viewAuditDone As Boolean = False
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        If Not Me.DesignMode Then
            ' The view audit is written at most once per form instance, and only when the user has
            ' some access. It records the patient when an infant is present and otherwise records
            ' just the permission name.
            If SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel AndAlso Not _viewAuditDone Then
                Dim permName As String = NNMPrivilegeCollection.FindPermissionName(PermissionID)

                If Not Infant Is Nothing Then
                    clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, permName)
                Else
                    clsNNMAudit.AuditNNMCreateViewRecord(permName)
                End If

                _viewAuditDone = True
            End If

            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                ' Only an attempt to show the form is blocked: the base call is skipped and
                ' DialogResult is set to Abort. Hiding a no-access form still reaches the base
                ' call.
                If value Then
                    NNMPrivileges.DisplayPermissionDenied(Me.PermissionID)
                    Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                    Exit Sub
                End If
            End If
        End If

        PermissionID = ""
        MyBase.SetVisibleCore(value)
        PermissionID = UserRoles.PermissLevelName.frmTaskView

    End Sub

    ''' <summary>
    ''' Selecting a specific task makes BuildSelectText ignore every other filter, so the task and
    ''' date controls are locked to show that. Clearing the selection unlocks them without restoring
    ''' their old values.
    ''' </summary>
    Private Sub cmbSpecificTask_Change() Handles cmbSpecificTask.TextChanged
        'If a SpecifcTask is selected, then disable Task and Date Ranges
        If cmbSpecificTask.Text = "" Then   'A Specific Task is not selected
            cmbTask.Enabled = True
            dtBeginDate.Enabled = True
            dtEndDate.Enabled = True
        Else
            cmbTask.Enabled = False
            dtBeginDate.Enabled = False
            dtEndDate.Enabled = False

            dtEndDate.Value = ""
            dtBeginDate.Value = ""
            cmbTask.Clear()
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub CmdHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdHelp.Click
        ShowNNMHelp(Me, "General_Tasks_Print_Screen.htm")
    End Sub

    Private Sub cmdPrintPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrintPreview.Click
        Dim strReportName As String
        If fmeDateRange.Visible Then
            ' Validation runs only when the date frame is visible and at least one date is
            ' entered. Both dates must then be present, and the begin date may not be later than
            ' the end date. BuildSelectText relies on this, because it reads the end date whenever
            ' the begin date is set.
            If dtBeginDate.ValueIsDbNull = False Or dtEndDate.ValueIsDbNull = False Then
                If dtBeginDate.ValueIsDbNull Or dtEndDate.ValueIsDbNull Then
                    MsgBox("If one value for the date range is entered, then the other value must be entered.", MsgBoxStyle.OkOnly, "Error Message")
                    Exit Sub
                ElseIf DbDate(dtBeginDate.Value) > DbDate(dtEndDate.Value) Then
                    MsgBox("Begin date cannot be later than End date.", MsgBoxStyle.OkOnly, "Error Message")
                    Exit Sub
                End If
            End If
        End If

        strReportName = "\General Tasks.rpt"

        Dim report As New CrystalReport
        ' The report file is loaded from the configured reports folder, and the preview stops with
        ' the loader's error message if loading fails.
        If Not report.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") & strReportName) Then
            MsgBox(report.ErrorMsg, MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If

        report.SetRecordSelectionFormula(BuildSelectText)

        report.SetTitle("General Tasks Report")

        ' The two checkbox values are passed as strings, so the report formulas receive their text
        ' form rather than a Boolean.
        report.SetFormulaField("OptionShowUser", chkShowNotedBy.Value.ToString)
        report.SetFormulaField("OptionShowComments", chkShowComments.Value.ToString)

        ' The infant mode decides the audit type and whether the common header fields and preview
        ' are tied to a patient.
        If _AllInfants Then
            report.SetAuditingParams(CrystalReportAuditTypeEnum.MultipleInfants, Nothing, "General Tasks Print")
            report.SetCommonFormulaFields(Nothing)
            report.ShowPrintPreview(Nothing, True, True)
        Else
            report.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Me.Infant, "General Tasks Print")
            report.SetCommonFormulaFields(Me.Infant)
            report.ShowPrintPreview(Me.Infant, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Builds the Crystal record selection formula from the form's controls. An empty result
    ''' applies no record filter. A specific task returns only a TaskID test; otherwise the patient
    ''' or on-service test, department, task code and date range are each added when set.
    ''' </summary>
    Private Function BuildSelectText() As String

        Dim strSelect As String = ""
        Dim strOnService As String

        'Will build the Select Criteria to be passeed to the Crystal Report

        If cmbSpecificTask.Text <> "" Then 'A Specific Task is selected
            strSelect = "{Tasks.TaskID} = " & DbStr(cmbSpecificTask.Value)
        Else
            If Not _AllInfants Then
                strSelect = SpliceWithSep(strSelect, "{Tasks.PatientID} = " & Infant.PatientID.ToString, " AND ")
            Else
                If rbOnService.Checked Then
                    ' Keeps tasks of patients whose last department stay started on or before the
                    ' server's current date and has either not ended or ends on or after that
                    ' date. The date is written as MM/dd/yyyy between # delimiters.
                    strOnService = "{Tasks.PatientID} = {ListLastDepartmentStay.PatientID} and  " & _
                        " {ListLastDepartmentStay.DateStarted} <= #" & ICLADO.SQLServerDateTime.ToString("MM/dd/yyyy") & "# and " & _
                        " ( isnull({ListLastDepartmentStay.DateEnded}) or " & _
                        " ({ListLastDepartmentStay.DateEnded} >= #" & ICLADO.SQLServerDateTime.ToString("MM/dd/yyyy") & "#))"
                    strSelect = SpliceWithSep(strSelect, strOnService, " AND ")
                End If
            End If

            If cmbDepartment.Text <> "" Then    'A Department is selected
                strSelect = SpliceWithSep(strSelect, "{ListLastDepartmentStay.DepartmentID} = '" & DbStr(cmbDepartment.Value) & "'", " AND ")
            End If


            If cmbTask.Text <> "" Then  'A Task is selected
                strSelect = SpliceWithSep(strSelect, "{Tasks.TaskCodeID} = '" & DbStr(cmbTask.Value) & "'", " AND ")
            End If

            If dtBeginDate.ValueIsDbNull = False Then   'A date is entered
                ' Date parts are written without padding, so a begin date in month 3 on day 5
                ' gives "{Tasks.StartDate} >= Date(year, 3, 5)". Both bounds are inclusive.
                strSelect = SpliceWithSep(strSelect, "{Tasks.StartDate} >= Date(" & dtBeginDate.ValueAsDateTime().Year & ", " & dtBeginDate.ValueAsDateTime().Month & ", " & dtBeginDate.ValueAsDateTime().Day & ")", " AND ")
                strSelect = SpliceWithSep(strSelect, "{Tasks.StartDate} <= Date(" & dtEndDate.ValueAsDateTime().Year & ", " & dtEndDate.ValueAsDateTime().Month & ", " & dtEndDate.ValueAsDateTime().Day & ")", " AND ")
            End If
        End If

        Return strSelect

    End Function

    ''' <summary>
    ''' Joins two clauses with sep and drops an empty side, so ("", "A", " AND ") gives "A" and
    ''' ("A", "B", " AND ") gives "A AND B". This lets BuildSelectText add optional clauses in any
    ''' order without stray separators.
    ''' </summary>
    Private Function SpliceWithSep(ByVal str1 As String, ByVal str2 As String, ByVal sep As String) As String
        If str1 = "" Then
            SpliceWithSep = str2
        ElseIf str2 = "" Then
            SpliceWithSep = str1
        Else
            SpliceWithSep = str1 & sep & str2
        End If
    End Function
End Class
End Namespace
