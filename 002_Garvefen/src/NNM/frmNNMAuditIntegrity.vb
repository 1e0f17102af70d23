' Runs an audit-trail integrity check over a chosen date range and lists the records it returns in
' a grid. Form_Load sets up the date pickers. The Generate button then checks seed records and
' record counts for the audit trail and the patient data events tables. It turns the dates into
' key ranges, pulls records in batches of 5000 keys and merges them into DtAllRecords, which the
' grid shows sorted newest first. StartRetreival and EndRetreival bracket each run, showing or
' disposing the wait form and locking or unlocking the controls.
Imports C1.Win.C1TrueDBGrid

Namespace NNM
Public Class frmNNMAuditIntegrity

    ''' <summary>
    ''' Rows from every batch of both tables are merged here; it is cleared at the start of each run
    ''' and stays bound to the grid afterward, so the View button can read the selected row.
    ''' </summary>
    Property DtAllRecords As DataTable = New DataTable

    ''' <summary>
    ''' Created anew by StartRetreival for each run and disposed by EndRetreival; its Cancel flag is
    ''' polled between steps.
    ''' </summary>
    Property frmWaitStatus As frmNNMWait

    Sub New()
        MyBase.New("AuditIntegrity")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblWarning.Text = ""

        ' INITILIZE START DATE, END DATE & RANGEs

        Dim EndDate As Date = ICLADO.SQLServerDateTime().Date
        ' Earliest date allowed for checking; the pickers below use it as their lower bound.
        Dim StartDate As Date = NNMAuditIntegrity.GetIntegrityEnabledDate().Date

        dtEndDate.Value = EndDate

        ' Defaults the range to the last 7 days, but never starts before the integrity-enabled
        ' date, by taking the larger tick count of the two.
        dtStartDate.Value = New Date(System.Math.Max(EndDate.AddDays(-7).Ticks, StartDate.Ticks))

        dtStartDate.PostValidation.Intervals.Clear()
        ' Both pickers accept only values from the enabled date through today, inclusive at both
        ' ends.
        dtStartDate.PostValidation.Intervals.Add(New C1.Win.C1Input.ValueInterval(StartDate, EndDate, True, True))

        dtEndDate.PostValidation.Intervals.Clear()
        dtEndDate.PostValidation.Intervals.Add(New C1.Win.C1Input.ValueInterval(StartDate, EndDate, True, True))

        ' Nothing can be viewed until a run returns rows; EndRetreival re-enables it when rows
        ' exist.
        cmdViewButton.Enabled = False ' DISABLE VIEW BUTTON
    End Sub

    Private Sub cmdGenerateList_Click(sender As Object, e As EventArgs) Handles cmdGenerateList.Click
        Try
            Dim ATStartKey, ATEndKey, ATKeyDiff As Integer
            Dim PDEStartKey, PDEEndKey, PDEKeyDiff As Integer
            Dim TotalCount As Integer
            Dim StartDate, EndDate As Date

            lblWarning.Text = ""

            ' CHECK THAT THE END DATE IS VALID    
            If Validate_DateFields() = False Then Exit Sub

            ' Unbinds the grid before clearing the table so it does not redraw from rows being
            ' removed.
            grdHistory.SetDataBinding(Nothing, Nothing, True)
            DtAllRecords.Clear()

            StartRetreival()

            ' CHECK IF THE SEED RECORD IS MISSING
            frmWaitStatus.UpdateProgress("Validating Audit Trail Seed Record...")
            ' The four table-level checks run in a fixed order, and the first failure stops the
            ' run before any records are fetched.
            If NNMAuditIntegrity.Validate_AuditTrailHasSeedRecord() = False Then
                Dim strMessage As String = "WARNING: Missing Seed Audit Trail row.  Indicates probable tampering with audit trail and/or validation token table."
                lblWarning.Text = strMessage
                EndRetreival()
                MsgBox(strMessage, MsgBoxStyle.Critical, "Error Message")
                Exit Sub
            End If
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            ' CHECK THAT RECORD COUNT MATCHES RECORD COUNT ON THE VALIDATION TOKEN TABLE
            frmWaitStatus.UpdateProgress("Getting Audit Trail Record Count...")
            If NNMAuditIntegrity.Validate_AuditTrailRecordCount() = False Then
                Dim strMessage As String = "WARNING: Audit trail record count does not match validation token record count.  Indicates probable purging of an audit trail or validation token record."
                lblWarning.Text = strMessage
                EndRetreival() : MsgBox(strMessage, MsgBoxStyle.Critical, "Error Message") : Exit Sub
            End If
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            ' CHECK IF THE SEED RECORD IS MISSING
            frmWaitStatus.UpdateProgress("Validating Patient Data Events Seed Record...")
            If NNMAuditIntegrity.Validate_PatientEventsHasSeedRecord() = False Then
                Dim strMessage As String = "WARNING: Missing Seed Patient Data Events row.  Indicates probable tampering with patient data events table and/or validation token table."
                lblWarning.Text = strMessage
                EndRetreival()
                MsgBox(strMessage, MsgBoxStyle.Critical, "Error Message")
                Exit Sub
            End If
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            ' CHECK THAT RECORD COUNT MATCHES RECORD COUNT ON THE VALIDATION TOKEN TABLE
            frmWaitStatus.UpdateProgress("Getting Patient Data Events Count...")
            If NNMAuditIntegrity.Validate_PatientEventsRecordCount() = False Then
                Dim strMessage As String = "WARNING: Patient data events record count does not match validation token record count.  Indicates probable purging of a patient data events record or validation token record."
                lblWarning.Text = strMessage
                EndRetreival() : MsgBox(strMessage, MsgBoxStyle.Critical, "Error Message") : Exit Sub
            End If
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            StartDate = GenericADO.DbDate(dtStartDate.Value)

            EndDate = GenericADO.DbDate(dtEndDate.Value)
            ' The range is made to cover the whole end day: one day is added and one second taken
            ' away, so an end day D becomes D at 23:59:59.
            EndDate = EndDate.AddDays(1)

            Dim EndDateEndOfDay As Date = EndDate.AddSeconds(-1)

            ' Get the IDs that were created in that range
            frmWaitStatus.UpdateProgress("Getting Audit Trail Record Range...")
            ' The key-range calls fill ATStartKey and ATEndKey by reference; a False result aborts
            ' through the Catch block.
            If NNMAuditIntegrity.GetAuditTrailRecordKeyRange(StartDate, EndDateEndOfDay, ATStartKey, ATEndKey) = False Then Throw New Exception("Unable to get key range for date range")
            ATKeyDiff = ATEndKey - ATStartKey
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            ' GET ID'S THAT WERE CREATED IN THAT RANGE
            frmWaitStatus.UpdateProgress("Getting Patient Date Events Record Range...")
            If NNMAuditIntegrity.GetPatientEventsRecordKeyRange(StartDate, EndDateEndOfDay, PDEStartKey, PDEEndKey) = False Then _
                Throw New Exception("Unable to get key range for date range")
            PDEKeyDiff = PDEEndKey - PDEStartKey
            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub

            ' GET TOTAL COUNT OF BOTH TABLES TO BE VALIDATED
            TotalCount = ATKeyDiff + PDEKeyDiff

            ' LOOP THROUGH AUDIT TRAIL RECORDS IN BATCHES
            For StartRec As Integer = ATStartKey To ATEndKey Step 5000
                Dim EndRec As Integer

                EndRec = Math.Min(StartRec + 5000, ATEndKey)
                If EndRec <> ATEndKey Then EndRec = EndRec - 1

                ' Progress counts keys done against the combined key span of both tables.
                frmWaitStatus.UpdateProgress("Validating Audit Trail Records..." & vbTab, StartRec - ATStartKey, TotalCount)

                ' CHECK AUDIT TRAIL RECORDS
                DtAllRecords.Merge(NNMAuditIntegrity.GetAuditTrailRecords(StartRec, EndRec, True))
                If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub
            Next

            ' LOOP THROUGH PATIENT DATE EVENTS RECORDS IN BATCHES
            For StartRec As Integer = PDEStartKey To PDEEndKey Step 5000
                Dim EndRec As Integer

                EndRec = Math.Min(StartRec + 5000, PDEEndKey)
                If EndRec <> PDEEndKey Then EndRec = EndRec - 1

                ' Adds ATKeyDiff so the progress bar carries on from where the audit trail loop
                ' ended instead of restarting at zero.
                frmWaitStatus.UpdateProgress("Validating Patient Data Events Records..." & vbTab, StartRec - PDEStartKey + ATKeyDiff, TotalCount)

                ' CHECK PATIENT DATA EVENTS RECORDS
                DtAllRecords.Merge(NNMAuditIntegrity.GetPatientEventsRecords(StartRec, EndRec, True))
                If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub
            Next

            frmWaitStatus.UpdateProgress("Sorting Records..." & vbTab, TotalCount, TotalCount)
            ' REVERSE SORT BY DATE
            DtAllRecords.DefaultView.Sort = "UpdateDateTime DESC"

            If frmWaitStatus.Cancel Then EndRetreival() : Exit Sub
            ' Runs before binding so the wait form is gone and the View button reflects the final
            ' row count.
            EndRetreival()

            grdHistory.SetDataBinding(DtAllRecords.DefaultView, Nothing, True)

            ' An empty result is reported as every record passing.
            If DtAllRecords.Rows.Count = 0 Then MsgBox("All audit records passed integrity checks within the selected date range.", MsgBoxStyle.Information, "Neonatal Notes Manager")
        Catch exp As Exception
            ' Also restores the controls, so a failure never leaves the form locked.
            EndRetreival()
            GenericErrorPrompt(exp, "", True, False)
        End Try
    End Sub

#Region "Validation"

    ''' <summary>
    ''' Checks in order: start present, end present, start not after end, end not after the server's
    ''' current date-time; the first failing field gets focus.
    ''' </summary>
    Private Function Validate_DateFields() As Boolean

        If IsDBNull(dtStartDate.Value) Then
            dtStartDate.Focus()
            MsgBox("You must enter a valid start date.", MsgBoxStyle.Critical, "Error Message")
            Return False
        ElseIf IsDBNull(dtEndDate.Value) Then
            dtEndDate.Focus()
            MsgBox("You must enter a valid end date.", MsgBoxStyle.Critical, "Error Message")
            Return False
        ElseIf GenericADO.DbDate(dtStartDate.Value) > GenericADO.DbDate(dtEndDate.Value) Then
            dtStartDate.Focus()
            MsgBox("The start date cannot be greater than the end date.", MsgBoxStyle.Critical, "Error Message")
            Return False
        ElseIf GenericADO.DbDate(dtEndDate.Value) > ICLADO.SQLServerDateTime() Then
            dtEndDate.Focus()
            MsgBox("The end date cannot be in the future.", MsgBoxStyle.Critical, "Error Message")
            Return False
        End If

        Return True
    End Function

#End Region

#Region "User Controls"

    ''' <summary>
    ''' Locks every input and button while a run is active so the range or table cannot change
    ''' partway through.
    ''' </summary>
    Private Sub StartRetreival()
        ' GREY OUT CONTROLS
        frmWaitStatus = New frmNNMWait(True, "Validating AuditTrail", True, True, True)
        frmWaitStatus.Show(Me)

        ' GREY OUT CONTROL
        dtEndDate.Enabled = False
        dtStartDate.Enabled = False
        cmdClose.Enabled = False
        cmdHelp.Enabled = False
        cmdGenerateList.Enabled = False
        cmdViewButton.Enabled = False
    End Sub
    Private Sub EndRetreival()
        ' Disposed, not closed: Mono's Close leaves a form up while a modal one (this screen) is the active form.
        If Not frmWaitStatus Is Nothing Then
            frmWaitStatus.Dispose()
        End If

        ' ENABLE CONTROLS
        dtEndDate.Enabled = True
        dtStartDate.Enabled = True
        cmdClose.Enabled = True
        cmdHelp.Enabled = True
        cmdGenerateList.Enabled = True

        ' The View button is enabled only when the last run produced at least one row.
        If (Not DtAllRecords Is Nothing) AndAlso DtAllRecords.Rows.Count > 0 Then
            cmdViewButton.Enabled = True
        Else
            cmdViewButton.Enabled = False
        End If

    End Sub

    Private Sub btnViewRecord_Click(sender As Object, e As EventArgs) Handles cmdViewButton.Click
        Try
            ' Bookmark is the row position in the grid, which is bound to DefaultView, so the same
            ' index picks the matching sorted row.
            If grdHistory.Bookmark >= 0 Then
                Dim id As String = GenericADO.DbStr(DtAllRecords.DefaultView(grdHistory.Bookmark).Row("ID"))
                Dim type As String = GenericADO.DbStr(DtAllRecords.DefaultView(grdHistory.Bookmark).Row("AuditTableName"))

                ' The record's ID and source table name tell the report which record to show; it
                ' opens straight into print preview.
                Dim frmAuditTrail As New rptAuditTrail(Nothing, Nothing) With {.ShowID = id, .ShowType = type}
                frmAuditTrail.Show()
                frmAuditTrail.cmdPrintPreview.PerformClick()
            End If
        Catch exp As Exception
            GenericErrorPrompt(exp, "", True, False)
        End Try
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Audit_Trail_Integrity_Screen.htm")
    End Sub

#End Region

End Class
End Namespace
