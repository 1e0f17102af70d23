' Builds an audit-trail report from the AuditTrail table, optionally joined with patient
' view/print/copy events and selected event-log entries, for one infant or for all of them. Print
' Preview first deletes the current user's earlier rows from AuditTrailReportRecords in batches.
' Build_AuditTrailSQL then produces the query, Create_Report_Records expands each result row into
' one or more report rows, and the report is opened filtered to the current user's ReportUserID.
' Create_Report_Records and Copy_Common_Fields share the module-level DataTables, current rows,
' _GrouperID and the error flags. When ShowID is set, the screen filters are ignored and a single
' record is queried by ShowID and ShowType.
Imports C1.Win.C1Input
Imports System.Text

Namespace NNM
''' <summary>
''' Report form whose base class receives the infant and the permission name "rptAuditTrail"; the
''' Infant and PermissionID members used below come from that base.
''' </summary>
Public Class rptAuditTrail


#Region "Properties, with private variables"


    ''' <summary>
    ''' When non-empty, puts the form in single-record mode: validation and the screen filters are
    ''' skipped, and the value is appended as-is after "MyKey =" or "AuditID =".
    ''' </summary>
    Private _ShowID As String = ""
    ''' <summary>
    ''' Compared case-insensitively against "audittrail" and "auditpatientdataevents"; any other
    ''' value in single-record mode makes Build_AuditTrailSQL set _ErrorsFound.
    ''' </summary>
    Private _ShowType As String = ""
    ''' <summary>
    ''' True when the form was built with no infant; it selects the report audit type, hides the
    ''' patient sort option and drops the PatientID filters.
    ''' </summary>
    Private _AllInfants As Boolean
    ''' <summary>
    ''' Reset at the start of Create_Report_Records and set only by Build_AuditTrailSQL;
    ''' cmdPrintPreview_Click checks it to stop before loading the report.
    ''' </summary>
    Private _ErrorsFound As Boolean
    Private _ErrorText As String
    ''' <summary>
    ''' Adapter and table for AuditTrailReportRecords; all rows built in one run are added here and
    ''' written back with a single Update call.
    ''' </summary>
    Private _daAuditTrailReportRecords As Data.Common.DbDataAdapter = Nothing
    Private _dtAuditTrailReportRecords As DataTable = Nothing
    ''' <summary>
    ''' Row being filled; Copy_Common_Fields writes into it, so it must be set by NewRow before that
    ''' call.
    ''' </summary>
    Private _drAuditTrailReportRecords As DataRow = Nothing
    ''' <summary>
    ''' Query results and the source row currently being expanded, which Copy_Common_Fields also
    ''' reads.
    ''' </summary>
    Private _dtAuditTrail As DataTable = Nothing
    Private _drAuditTrail As DataRow = Nothing
    ''' <summary>
    ''' Incremented once per source row, so all report rows split from one audit entry share a
    ''' value; it is never reset, so numbers keep rising across previews from the same form
    ''' instance.
    ''' </summary>
    Private _GrouperID As Integer = 0
    Private _securityLevel As UserRoles.NNMPrivilegeSecuirtyLevel
    ''' <summary>
    ''' Caches SecurityLevel after its first lookup.
    ''' </summary>
    Private _securityLevelFound As Boolean = False
    ''' <summary>
    ''' Makes sure the view audit record is written only once per form instance, even though
    ''' SetVisibleCore runs on every show and hide.
    ''' </summary>
    Private _viewAuditDone As Boolean = False

    Public Property ShowID() As String
        Get
            Return _ShowID
        End Get
        Set(ByVal value As String)
            _ShowID = value
        End Set
    End Property

    Public Property ShowType() As String
        Get
            Return _ShowType
        End Get
        Set(ByVal value As String)
            _ShowType = value
        End Set
    End Property


#End Region


#Region "Constructor"


    ''' <summary>
    ''' Passing Nothing for infant puts the form in all-infants mode.
    ''' </summary>
    Public Sub New(ByVal infant As NNMInfant, ByVal workingDate As Date)

        MyBase.New(infant, "rptAuditTrail")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If infant Is Nothing Then
            _AllInfants = True
        Else
            _AllInfants = False
        End If

    End Sub


#End Region


#Region "Form Events"


    ''' <summary>
    ''' Fills the table picker with every base table except immunizationssaved, sorted by name. It
    ''' syncs the staff label with the ID box and defaults both dates to the server's current date.
    ''' </summary>
    Private Sub rptAuditTrail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim strsql As String
        strsql = "SELECT TABLE_NAME AS TableName FROM INFORMATION_SCHEMA.TABLES " & _
                    "WHERE TABLE_TYPE='BASE TABLE' " & _
                    " And table_name <> 'immunizationssaved' " & _
                    "ORDER BY TableName "
        FillComboBoxSQL(cmbTable, ICLADO.GetConnection, strsql, "TableName", "TableName", True)

        If Not _AllInfants Then
            ' With a single infant every row belongs to the same patient, so sorting by patient is
            ' not offered.
            rbPatient.Visible = False
        End If

        ' Runs the lookup directly so lblStaff matches whatever txtStaffID holds; an empty label
        ' is later read as an invalid ID.
        Call txtStaffID_Validated(Nothing, Nothing)

        ' Uses the database server's clock with the time stripped; Build_AuditTrailSQL widens the
        ' range to whole days, so the default covers all of today.
        dtStartDate.Value = ICLADO.SQLServerDateTime.Date
        dtEndDate.Value = dtStartDate.Value

    End Sub


#End Region

#Region "Ancestor overrides"
    ''' <summary>
    ''' Intercept form load and check security level
    ''' If level is None, do not show form.
    ''' </summary>
    ''' <param name="value"></param>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        ' Skipped in the designer, so no privilege lookups or audit writes happen at design time.
        If Me.DesignMode() = False Then
            ' Any access level other than none writes one view audit, tied to the infant's
            ' PatientID when there is one.
            If SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel AndAlso _viewAuditDone = False Then
                Dim PN As String = NNMPrivilegeCollection.FindPermissionName(PermissionID)
                If Infant IsNot Nothing Then
                    clsNNMAudit.AuditNNMCreateViewRecord(Infant.PatientID, PN)
                Else
                    clsNNMAudit.AuditNNMCreateViewRecord(PN)
                End If
                _viewAuditDone = True
            End If
            ' With no access a request to show is refused: a denial message is shown, DialogResult
            ' is set to Abort, and the base is never called, so the form stays hidden; hide
            ' requests pass through.
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then
                If value Then
                    Call NNMPrivileges.DisplayPermissionDenied(PermissionID)
                    Me.DialogResult = Windows.Forms.DialogResult.Abort
                    Exit Sub
                End If
            End If
        End If
        ' PermissionID is blanked only for the base call and then set to the fixed name, which
        ' replaces any other value assigned before.
        Me.PermissionID = ""
        MyBase.SetVisibleCore(value)
        Me.PermissionID = "rptAuditTrail"
    End Sub

    ''' <summary>
    ''' Returns the security level for current user for this permission.
    ''' </summary>
    Public Overrides ReadOnly Property SecurityLevel() As UserRoles.NNMPrivilegeSecuirtyLevel
        Get
            ' Only the first read queries NNMPrivileges; later reads return the cached level for
            ' the life of the form.
            If Not _securityLevelFound Then
                _securityLevel = NNMPrivileges.GetNNMPrivilegeLevel(Me.PermissionID)
                _securityLevelFound = True
            End If
            Return _securityLevel
        End Get
    End Property
#End Region


#Region "Menu and Control Events"


    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmdClose.Click, IsoButton2.Click
        Cursor = Cursors.WaitCursor
        Me.Close()

    End Sub


    Private Sub CmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles CmdHelp.Click, IsoButton3.Click
        Call NNMMisc.ShowNNMHelp(Me, "Audit_Trail_Report_Screen.htm")

    End Sub


    ''' <summary>
    ''' Validates the screen input, clears and rebuilds this user's report rows, then opens the
    ''' report with a comment line summarising the filters.
    ''' </summary>
    Private Sub cmdPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmdPrintPreview.Click, IsoButton1.Click
        Dim RecordsDeleted As Integer

        ' In single-record mode validation and the performance prompt are skipped.
        If Len(ShowID) = 0 Then
            If dtStartDate.ValueIsDbNull Or dtEndDate.ValueIsDbNull Then
                MsgBox("Date range must be entered.", , "Error Message")
                Exit Sub
            ElseIf GenericADO.DbDate(dtStartDate.Value) > GenericADO.DbDate(dtEndDate.Value) Then
                MsgBox("Start date cannot be later than End date.", , "Error Message")
                Exit Sub
            ElseIf Trim$(txtStaffID.Text) <> "" And Trim$(lblStaff.Text) = "" Then
                MsgBox("Staff ID is invalid.", , "Error Message")
                Exit Sub
            End If
            ' Cancel returns before any database work is done.
            If MsgBox("Generating an audit report may take a few minutes, during which the screen will seem unresponsive." & vbCrLf & _
                      vbCrLf & _
                      "Are you sure you want to do this?", _
                      MsgBoxStyle.OkCancel, _
                      "Performance Warning") = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        End If
        Cursor = Cursors.WaitCursor
        ' Only the current user's rows are removed, at most 5000 per statement. For example, 12000
        ' rows go as 5000, 5000, 2000 and the loop stops; exactly 10000 takes a third pass that
        ' deletes 0.
        Dim strDeleteSQL As String = " DELETE FROM AuditTrailReportRecords WHERE " & _
                                " MyKey IN " & _
                                " (SELECT TOP 5000 MyKey FROM AuditTrailReportRecords Where ReportUserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & _
                                ")"
        Do
            ICLADO.ExecNonQuery(strDeleteSQL, ICLADO.CnGetTransaction, False, RecordsDeleted)
        Loop Until RecordsDeleted < 5000

        ' On error, Create_Report_Records has already shown the message, so only the cursor is
        ' restored here.
        Create_Report_Records()
        If _ErrorsFound Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        Dim reportName As String
        reportName = "\Audit Trail.rpt"
        Dim cr As New CrystalReport
        ' The report file is taken from the configured reports folder; if it fails to load, its
        ' error text is shown and nothing is previewed.
        If cr.Load(NNMConfig.NNMConfigItem("SQLServerReportsFolder") & reportName) = False Then
            Cursor = Cursors.Default
            MsgBox(cr.ErrorMsg)
            Exit Sub
        End If

        ' Limits the report to rows stamped with this user's ID, so rows other users build in the
        ' same table are not shown.
        cr.SetRecordSelectionFormula("{AuditTrailReportRecords.ReportUserID} = '" & NNMGlobals.CurrentUser.MedicalStaffID & "'")

        Dim sParamDateRange As String
        ' The summary reads like "From <start> through <end>, table X, user ID Y, Views", with
        ' each optional part added only when its control has a value.
        sParamDateRange = "From  " & _
                            GenericADO.DbDate(dtStartDate.Value).ToStrISODateFmt() & _
                            " through " & GenericADO.DbDate(dtEndDate.Value).ToStrISODateFmt()
        If cmbTable.Text <> "" Then sParamDateRange = sParamDateRange & _
                                                        ", table " & cmbTable.Text
        If txtStaffID.Text <> "" Then sParamDateRange = sParamDateRange & _
                                                        ", user ID " & txtStaffID.Text

        ' These boxes are cleared whenever a table is chosen (see cmbTable_Changed), so these
        ' parts appear only when no table filter is set.
        If chkView.Checked = True Then sParamDateRange = sParamDateRange & ", Views"
        If chkPrint.Checked = True Then sParamDateRange = sParamDateRange & ", Prints"
        If chkCopy.Checked = True Then sParamDateRange = sParamDateRange & ", Copies"

        cr.SetTitle("Audit Trail Report")

        ' All-infants mode passes Nothing where single-infant mode passes the infant, and
        ' single-infant mode also appends the infant's name to the comment line.
        If _AllInfants Then
            cr.SetAuditingParams(CrystalReportAuditTypeEnum.MultipleInfants, Nothing, "Audit Report")

            cr.SetCommonFormulaFields(Nothing)

            cr.SetReportComments(sParamDateRange)
            cr.ShowPrintPreview(Nothing, True, True)
        Else
            sParamDateRange = sParamDateRange & ", infant " & Me.Infant.FullName

            cr.SetAuditingParams(CrystalReportAuditTypeEnum.SingleInfant, Me.Infant, "Audit Report")

            cr.SetCommonFormulaFields(Me.Infant)

            cr.SetReportComments(sParamDateRange)
            cr.ShowPrintPreview(Me.Infant, True, True)
        End If
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Runs the audit query and turns each result row into report rows. A row is copied once when
    ''' it has no change list and its type is one of the listed types. Otherwise the change list is
    ''' split into groups and each group becomes one row. All rows are then saved in one adapter
    ''' update.
    ''' </summary>
    Private Sub Create_Report_Records()
        Dim strAuditTrailSQL As String

        _ErrorsFound = False
        strAuditTrailSQL = Build_AuditTrailSQL()
        If _ErrorsFound Then
            MsgBox(_ErrorText, MsgBoxStyle.OkOnly, "Error Condition")
            Exit Sub
        End If

        ' Fills _dtAuditTrail with the full query result before any rows are built.
        ICLADO.CreateAndFillDt(strAuditTrailSQL, _dtAuditTrail, Nothing)
        ' This select is used for the table's columns and the adapter's commands; new rows are
        ' appended to the table it fills.
        ICLADO.CreateDaAndFillDs(_daAuditTrailReportRecords, _
                                 "Select * from AuditTrailReportRecords where ReportUserID = ''", _
                                 GenericADO.DaCommands.dacAll, True, _
                                 _dtAuditTrailReportRecords, Nothing, False)

        Dim blnOkToCopyFields As Boolean

        For Each _drAuditTrail In _dtAuditTrail.Rows
            _GrouperID = _GrouperID + 1
            ' Types that can be reported as one plain row when they carry no change list.
            Select Case LCase(GenericADO.DbStr(_drAuditTrail.Item("UpdateType")))
                Case "del", "view", "copy", "print", "ins", "audit log event"
                    blnOkToCopyFields = True
                Case Else
                    blnOkToCopyFields = False
            End Select
            ' A blank change list with any other type goes to the split branch, where Split yields
            ' one empty element, the loop bound is -1 and no report row is added.
            If Trim$(GenericADO.DbStr(_drAuditTrail.Item("listchanges"))) = "" And _
                    blnOkToCopyFields = True Then
                _drAuditTrailReportRecords = _dtAuditTrailReportRecords.NewRow()
                Call Copy_Common_Fields()
                _dtAuditTrailReportRecords.Rows.Add(_drAuditTrailReportRecords)
            Else
                Dim strSplitList() As String
                ' Items in the change list are separated by Chr(181).
                strSplitList = GenericADO.DbStr(_drAuditTrail.Item("listchanges")).Split(Chr(181))
                Dim FieldGroupingCount As Integer
                Dim blnFirstTimeThroughThisGroup As Boolean
                Dim blnFirstOfThisPairOnLine As Boolean
                Select Case LCase(GenericADO.DbStr(_drAuditTrail.Item("UpdateType")))
                    ' Insert, delete and merge types use groups of two items; every other type
                    ' uses groups of three.
                    Case "ins", "del", "mrg", "delino2runrebuild", "delmrg", "insmrg"
                        FieldGroupingCount = 2
                    Case Else
                        FieldGroupingCount = 3
                End Select

                Dim intRowIdx As Integer = 0
                ' The bound Count - 2 skips the empty element after a trailing separator. For
                ' example, "A µ1µBµ2µ" splits into five items, the bound is 3, and rows are built
                ' at indexes 0 and 2, then the loop stops at 4.
                Do While intRowIdx <= strSplitList.Count - 2
                    _drAuditTrailReportRecords = _dtAuditTrailReportRecords.NewRow()
                    blnFirstTimeThroughThisGroup = True
                    blnFirstOfThisPairOnLine = False
                    Call Copy_Common_Fields()
                    ' Group text is built item by item: in groups of three, "F","x","y" become "F:
                    ' x; y"; in groups of two, "A","1" become "A:  1" with two spaces, because the
                    ' middle branch applies only to groups of three.
                    For intItemIndex As Integer = intRowIdx To intRowIdx + (FieldGroupingCount - 1)
                        If blnFirstTimeThroughThisGroup Then
                            ' first of list for this group
                            _drAuditTrailReportRecords.Item("ListChanges") = _
                                strSplitList(intItemIndex) & ": "
                            blnFirstTimeThroughThisGroup = False
                            blnFirstOfThisPairOnLine = True
                        ElseIf blnFirstOfThisPairOnLine And FieldGroupingCount = 3 Then
                            _drAuditTrailReportRecords.Item("ListChanges") = _
                                        GenericADO.DbStr(_drAuditTrailReportRecords.Item("ListChanges")) & _
                                        strSplitList(intItemIndex) & ";"
                            blnFirstOfThisPairOnLine = False
                        Else
                            _drAuditTrailReportRecords.Item("ListChanges") = _
                                        GenericADO.DbStr(_drAuditTrailReportRecords.Item("ListChanges")) & _
                                        " " & strSplitList(intItemIndex)
                        End If
                    Next
                    ' Each group becomes its own row and shares the _GrouperID and common fields
                    ' of its source row.
                    _dtAuditTrailReportRecords.Rows.Add(_drAuditTrailReportRecords)
                    ' jump ahead for next set of values
                    intRowIdx = intRowIdx + FieldGroupingCount
                Loop

            End If
        Next _drAuditTrail
        ' All rows added during this run are written in this single update.
        _daAuditTrailReportRecords.Update(_dtAuditTrailReportRecords)

    End Sub

    ''' <summary>
    ''' Opens the staff finder; on OK the chosen ID is placed in the box and the lookup is rerun so
    ''' lblStaff updates.
    ''' </summary>
    Private Sub cmdFindStaff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindStaff.Click

        Dim form As New frmNNMMedStaffFindID(NNMGlobals.CurrentUser.MedicalStaffID, "")
        If form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtStaffID.Text = form.FoundUserID
            txtStaffID_Validated(Nothing, Nothing)
        End If
        form = Nothing
    End Sub
    ''' <summary>
    ''' Fills lblStaff with the staff member's names joined by CC, or clears it when the box is
    ''' blank or no MedicalStaff row matches.
    ''' </summary>
    Private Sub txtStaffID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStaffID.Validated

        Dim dt As DataTable = Nothing
        Dim sql As String
        If txtStaffID.Text.Trim.Length > 0 Then
            sql = "Select FirstName, MiddleName, LastName from MedicalStaff" & _
                    " where MedicalStaffID = " & GenericADO.SQLStr(txtStaffID.Text.Trim)

            ICLADO.CreateAndFillDt(sql, dt, Nothing)
            If dt.Rows.Count = 0 Then
                lblStaff.Text = ""
            Else
                Dim dr As DataRow = dt.Rows(0)
                lblStaff.Text = CC(GenericADO.DbStr(dr.Item("FirstName")), CC(GenericADO.DbStr(dr.Item("MiddleName")), GenericADO.DbStr(dr.Item("LastName"))))
            End If
        Else
            lblStaff.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Choosing a table clears and disables the view/print/copy boxes, so the patient-event union
    ''' is left out of the query; clearing the table re-enables the frame but does not re-check the
    ''' boxes.
    ''' </summary>
    Private Sub cmbTable_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTable.TextChanged
        If cmbTable.Text <> "" Then
            fmeAuditTypes.Enabled = False
            chkCopy.Checked = False
            chkPrint.Checked = False
            chkView.Checked = False
        Else
            fmeAuditTypes.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the columns shared by every report row from the current source row. ReportUserID
    ''' stamps the current user, which both the batch delete and the report's selection formula rely
    ''' on.
    ''' </summary>
    Private Sub Copy_Common_Fields()
        _drAuditTrailReportRecords.Item("TableName") = _drAuditTrail.Item("TableName")
        _drAuditTrailReportRecords.Item("tableKey") = _drAuditTrail.Item("tableKey")
        _drAuditTrailReportRecords.Item("TableKeyLiterals") = _drAuditTrail.Item("TableKeyLiterals")
        _drAuditTrailReportRecords.Item("updateDateTime") = _drAuditTrail.Item("updateDateTime")
        _drAuditTrailReportRecords.Item("UpdateUser") = _drAuditTrail.Item("UpdateUser")
        _drAuditTrailReportRecords.Item("Workstation") = _drAuditTrail.Item("Workstation")
        _drAuditTrailReportRecords.Item("UpdateType") = _drAuditTrail.Item("UpdateType")
        _drAuditTrailReportRecords.Item("ReportUserID") = NNMGlobals.CurrentUser.MedicalStaffID
        ' ",  " is what the name expression yields from empty name parts; in that case PatientName
        ' is left unset.
        If GenericADO.DbStr(_drAuditTrail.Item("PatientName")) <> ",  " Then _drAuditTrailReportRecords.Item("PatientName") = _drAuditTrail.Item("PatientName")
        _drAuditTrailReportRecords.Item("AuditTrailKey") = _drAuditTrail.Item("MyKey")
        _drAuditTrailReportRecords.Item("GrouperID") = _GrouperID
    End Sub

    ''' <summary>
    ''' Returns the audit query text. In screen mode it is the AuditTrail select, optionally joined
    ''' by UNION ALL with patient data events, always joined with event-log rows, and then ordered
    ''' by the chosen radio button. In single-record mode it is one select keyed by ShowID, or an
    ''' empty string with _ErrorsFound set.
    ''' </summary>
    Private Function Build_AuditTrailSQL() As String
        Dim strSQL As String
        Dim datetimeEnd As Date
        Dim datetimeBegin As Date

        ' Set datetime end to the end of the day and datetime begin to the start of the day.
        datetimeEnd = GenericADO.DbDateTimeCombine(dtEndDate.Value, "11:59:59 PM")
        datetimeBegin = GenericADO.DbDateTimeCombine(dtStartDate.Value, "00:00:00 AM")

        If Len(ShowID) = 0 Then
            ' build the normal query where users select options and limits on the screen
            ' to display the audit trail.
            strSQL = "Select AuditTrail.*, LastName + ', ' + FirstName + ' ' + MiddleName As PatientName  " & _
                      ", ListInfantsIncludingDeleted.MedicalRecordNumber as MRN, " & _
                      " LastName as Last, FirstName as First from AuditTrail " & _
                      "left join ListInfantsIncludingDeleted on " & _
                      "audittrail.patientid = ListInfantsIncludingDeleted.patientid " & _
                      "where  UpdateDateTime >= " & GenericADO.SQLDateTime(datetimeBegin, True) & _
                       " and UpdateDateTime <= " & GenericADO.SQLDateTime(datetimeEnd, True) & _
                      " And UpdateType <> 'H'"

            If Me.cmbTable.Text <> "" Then
                strSQL = strSQL & _
                              " AND TableName = " & _
                              GenericADO.SQLStr(cmbTable.Text)
            End If

            If Me.txtStaffID.Text <> "" Then
                strSQL = strSQL & _
                              " AND UpdateUser = " & _
                              GenericADO.SQLStr(txtStaffID.Text)
            End If

            ' In single-infant mode only that infant's AuditTrail rows are kept.
            If Not _AllInfants Then
                strSQL = strSQL & " AND AuditTrail.PatientID = " & GenericADO.SQLInt(Me.Infant.PatientID)
            End If

            ' Use audit data for print, view, or copy requests
            If chkView.Checked = True Or chkPrint.Checked = True Or chkCopy.Checked = True Then
                ' should include entries from audit data
                Dim strSql2 As New StringBuilder()
                ' UNION ALL pairs columns by position, so this select lists its columns to line up
                ' with AuditTrail.* followed by PatientName, MRN, Last and First.
                strSql2.Append(" UNION ALL Select ")
                strSql2.Append("Cast(auditid as varchar(50)) As MyKey, DataDescription as TableName,  Cast(auditid as varchar(50)) as TableKey, '' as TableKeyLiterals, AuditDate as UpdateDateTime, ")
                strSql2.Append("AuditNNMUser as UpdateUser, ")
                strSql2.Append("Case AuditType ")
                strSql2.Append("WHEN 'p' then 'Print' ")
                strSql2.Append("WHEN 'v' then 'View' ")
                strSql2.Append("WHEN 'c' then 'Copy' END as UpdateType, ")
                strSql2.Append("'' as listchanges, ")
                strSql2.Append("ORGPTPatientID as PatientID, ")
                strSql2.Append("'' as ParentTableName, '' as ParentTableKey, AuditWorkstation as WorkStation, ")
                strSql2.Append("Case IncludesMultPts ")
                strSql2.Append("WHEN 1 then 'Included Multiple Patients' ")
                strSql2.Append("ELSE LastName + ', ' + FirstName + ' ' + MiddleName END as PatientName, ")
                strSql2.Append("ListInfantsIncludingDeleted.MedicalRecordNumber as MRN, ")
                strSql2.AppendLine("LastName as Last, FirstName as First")
                strSql2.Append(" from auditpatientdataevents ")
                strSql2.Append(" left join ListInfantsIncludingDeleted on auditpatientdataevents.ORGPTPatientID = ListInfantsIncludingDeleted.patientid ")
                ' Because AND binds tighter than OR, the WHERE reads as: date range, AuditType not
                ' P/V/C and the staff/infant filters, OR a parenthesised group with the date
                ' range, the same filters and the checked types.
                strSql2.Append("WHERE auditdate >= " + GenericADO.SQLDateTime(datetimeBegin, True))
                strSql2.Append(" and auditDate <=" + GenericADO.SQLDateTime(datetimeEnd, True))
                strSql2.Append(" AND AuditType NOT IN ('P', 'V', 'C')")

                If Me.txtStaffID.Text <> "" Then
                    strSql2.Append(" AND AuditNNMUser = " & GenericADO.SQLStr(txtStaffID.Text))
                End If

                If Not _AllInfants Then
                    strSql2.Append(" AND auditpatientdataevents.ORGPTPatientID = " + GenericADO.SQLInt(Infant.PatientID))
                End If

                strSql2.Append(" OR (auditdate >= " + GenericADO.SQLDateTime(datetimeBegin, True) + " And AuditDate <= " + GenericADO.SQLDateTime(datetimeEnd, True))

                If Me.txtStaffID.Text <> "" Then
                    strSql2.Append(" AND AuditNNMUser = " & GenericADO.SQLStr(txtStaffID.Text))
                End If

                If Not _AllInfants Then
                    strSql2.Append(" AND auditpatientdataevents.ORGPTPatientID = " & GenericADO.DbInt(Infant.PatientID))
                End If

                ' Builds the type list with OR only after an earlier box was checked; for example,
                ' View and Copy give "AuditType = 'V' OR AuditType = 'C'". The enclosing If
                ' guarantees at least one box is checked, so the parentheses are never empty.
                strSql2.Append(" AND (")
                If chkView.Checked = True Then
                    strSql2.Append(" AuditType = 'V'")
                End If
                If chkPrint.Checked = True Then
                    If chkView.Checked = True Then
                        strSql2.Append(" OR AuditType = 'P'")
                    Else
                        strSql2.Append(" AuditType = 'P'")
                    End If
                End If
                If chkCopy.Checked = True Then
                    If chkView.Checked = True Or chkPrint.Checked = True Then
                        strSql2.Append(" OR AuditType = 'C'")
                    Else
                        strSql2.Append(" AuditType = 'C'")
                    End If
                End If
                ' Closes both the type list and the parenthesised OR group.
                strSql2.Append("))")

                strSQL += strSql2.ToString()
            End If

            ' Event-log rows for the listed event types are always appended in screen mode, with
            ' no table, staff or infant filter. Their empty listchanges and the 'Audit Log Event'
            ' type make Create_Report_Records copy each one as a single row.
            Dim strSql3 As New StringBuilder()

            strSql3.AppendLine(" SELECT Cast(EventLog.EventID AS VARCHAR(50)) AS MyKey, ")
            strSql3.AppendLine("        'Event Log'                AS DataDescription, ")
            strSql3.AppendLine("        Cast(EventLog.EventID AS VARCHAR(50)) AS TableKey, ")
            strSql3.AppendLine("        EventLog.[Description]                                  AS TableKeyLiterals, ")
            strSql3.AppendLine("        EventLog.EventDateTime                AS UpdateDateTime, ")
            strSql3.AppendLine("        Eventlog.UserID                       AS UpdateUser, ")
            strSql3.AppendLine("        'Audit Log Event'                     AS UpdateType, ")
            strSql3.AppendLine("        ''                                  AS listchanges, ")
            strSql3.AppendLine("        ''                                  AS patientid, ")
            strSql3.AppendLine("        ''                                  AS parenttablename, ")
            strSql3.AppendLine("        ''                                  AS parenttablekey, ")
            strSql3.AppendLine("        EventLog.Workstation                  AS Workstation, ")
            strSql3.AppendLine("        ''                                  AS patientname, ")
            strSql3.AppendLine("        ''                                  AS mrn, ")
            strSql3.AppendLine("        ''                                  AS [last], ")
            strSql3.AppendLine("        ''                                  AS [first] ")

            strSql3.AppendLine(" FROM   EventLog ")

            strSql3.AppendLine(" WHERE  EventLog.EventDateTime >= " + GenericADO.SQLDateTime(datetimeBegin, True))
            strSql3.AppendLine("        AND EventLog.EventDateTime <= " + GenericADO.SQLDateTime(datetimeEnd, True))
            strSql3.AppendLine("        AND EventLog.[Type] IN ( 'AChgDelOn', 'AChgDelOff', 'AInsOn', 'AInsOff', 'AVCPOn', 'AVCPOff' ) ")

            strSQL = strSQL + " UNION ALL " + strSql3.ToString()

            ' Each sort option adds its own ORDER BY. DESC applies only to the leading column, or
            ' to both Last and First for patient sorting, and the remaining columns give a stable
            ' order.
            If rbDataAffected.Checked Then
                strSQL = strSQL & _
                                " ORDER BY TableName" & _
                                IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                ", TableKey, UpdateDateTime, MyKey"
            End If
            If rbDateTime.Checked Then
                strSQL = strSQL & " ORDER BY UpdateDateTime" & _
                                    IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                    ", MyKey, TableName, TableKey"
            End If
            If rbUserName.Checked Then
                strSQL = strSQL & " ORDER BY UpdateUser" & _
                                    IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                    ", MyKey, TableName, TableKey"
            End If
            If rbActionType.Checked Then
                strSQL = strSQL & " ORDER BY UpdateType" & _
                                    IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                    ", MyKey, TableName, TableKey"
            End If
            If rbPatient.Checked Then
                strSQL = strSQL & " ORDER BY [Last]" & _
                                    IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                    ", [First]" & _
                                    IfStr(chkDescSort.Checked = True, " DESC", "") & _
                                    ", MRN, MyKey, TableName, TableKey"
            End If

        Else
            ' This build mechanism is used when called from the save screen; only a single record is supposed to be shown in that case

            Dim strSQLSing As New StringBuilder()

            ' Single-record mode: one AuditTrail row selected by MyKey.
            If LCase(ShowType) = "audittrail" Then

                strSQLSing.AppendLine("Select AuditTrail.*, LastName + ', ' + FirstName + ' ' + MiddleName As PatientName ")

                strSQLSing.AppendLine(" from AuditTrail left join ListInfantsIncludingDeleted on audittrail.patientid = ListInfantsIncludingDeleted.patientid ")

                strSQLSing.AppendLine(" WHERE MyKey = " & ShowID)

            End If
            ' Single-record mode for a patient data event, using the same column layout as the
            ' screen-mode union.
            If LCase(ShowType) = "auditpatientdataevents" Then

                strSQLSing.AppendLine("SELECT Cast(auditid as varchar(50)) As MyKey, DataDescription as TableName,  Cast(auditid as varchar(50)) as TableKey, '' as TableKeyLiterals, AuditDate as UpdateDateTime, ")

                strSQLSing.AppendLine("AuditNNMUser as UpdateUser, ")
                strSQLSing.AppendLine("Case AuditType ")
                strSQLSing.AppendLine("WHEN 'p' then 'Print' ")
                strSQLSing.AppendLine("WHEN 'v' then 'View' ")
                strSQLSing.AppendLine("WHEN 'c' then 'Copy' END as UpdateType, ")
                strSQLSing.AppendLine("'' as listchanges, ")
                strSQLSing.AppendLine("ORGPTPatientID as PatientID, ")
                strSQLSing.AppendLine("'' as ParentTableName, '' as ParentTableKey, AuditWorkstation as WorkStation, ")
                strSQLSing.AppendLine("Case IncludesMultPts ")
                strSQLSing.AppendLine("WHEN 1 then 'Included Multiple Patients' ")
                strSQLSing.AppendLine("ELSE LastName + ', ' + FirstName + ' ' + MiddleName END as PatientName ")

                strSQLSing.AppendLine(" from auditpatientdataevents ")

                strSQLSing.AppendLine(" left join ListInfantsIncludingDeleted on auditpatientdataevents.ORGPTPatientID = ListInfantsIncludingDeleted.patientid ")
                strSQLSing.AppendLine("WHERE AuditID = " & ShowID)

            End If
            ' An empty builder means ShowType matched neither type, so the error is flagged and
            ' the empty string is returned for Create_Report_Records to report.
            If Len(strSQLSing.ToString) = 0 Then
                _ErrorsFound = True
                _ErrorText = "Error condition encountered: txtShowID and txtShowType are not valid.  Report cannot proceed.  Contact Garvefen about this error."
            End If
            strSQL = strSQLSing.ToString


        End If
        Return strSQL
    End Function

#End Region

End Class
End Namespace
