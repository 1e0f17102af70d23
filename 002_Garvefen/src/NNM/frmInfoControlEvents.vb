' Edits one information control event for an infant, binding each control to a data field through
' the CtlManager strategies registered in the constructor. The amendment group box is enabled only
' while the chosen event reads "amendment request". Leaving that event clears every amendment
' field. The status-determined-by ID is resolved to a doctor's name with a MedicalStaff query,
' both on load and whenever the ID changes. Leaving the status combo either clears or stamps the
' status date and time.
Namespace NNM
Public Class frmInfoControlEvents
    Inherits frmNNMStandardExam
    Public Sub New(Infant As NNMInfant, WorkingDateTime As DateTime)
        MyBase.New(New mstInfoControlEvents(Infant), "frmInformationControlEvents", WorkingDateTime)

        ' Exams.Fill runs before InitializeComponent, so the data is loaded before the controls
        ' exist and are bound.
        Exams.Fill()

        InitializeComponent()
        With CtlManager
            .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDate))
            .AddCtlStrategy(New CtlStrategyTime("DataTime", tmStartTime))
            .AddCtlStrategy(New CtlStrategyComboBox("EventID", cmbControlEvent, "InformationControlEventCodes", "Description", "InformationEventCode"))
            .AddCtlStrategy(New CtlStrategyTextBox("AmendmentText", txtAmendmentText))
            .AddCtlStrategy(New CtlStrategyTextBox("RequestedBy", txtReqBy))
            .AddCtlStrategy(New CtlStrategyComboBox("Status", cmbStatus))
            .AddCtlStrategy(New CtlStrategyTextBox("StatusDeterminedBy", txtStatusDetBy))
            .AddCtlStrategy(New CtlStrategyDate("StatusDeterminedDate", dtStatusDate))
            .AddCtlStrategy(New CtlStrategyTime("StatusDeterminedTime", tmStatusTime))
            .AddCtlStrategy(New CtlStrategyTextBox("EventDetail", txtComments))

            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            ' A new entry starts with focus on the event combo.
            .AddCtlInFocusOnNew(cmbControlEvent)
        End With

    End Sub

    Private Sub frmInfoControlEvents_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ToLower makes the match case-insensitive, so a loaded amendment record opens with its
        ' group editable.
        If cmbControlEvent.Text.ToLower = "amendment request" Then
            gbAmendmentRequest.Enabled = True
        Else
            gbAmendmentRequest.Enabled = False
        End If
        Fill_Status_Determined_By_Label()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Information_Control_Events_Screen.htm")
    End Sub

    Private Sub Fill_Status_Determined_By_Label()
        ' An empty ID blanks the label without a query. Otherwise the Validated handler is reused,
        ' passing Nothing because it ignores its arguments.
        If txtStatusDetBy.Text = "" Then
            lblStatusDeterminedBy.Text = ""
            Exit Sub
        End If
        txtStatusDetBy_Validated(Nothing, Nothing)
    End Sub

    Private Sub txtStatusDetBy_Validated(sender As Object, e As EventArgs) Handles txtStatusDetBy.Validated
        If txtStatusDetBy.Text.Trim.Length > 0 Then

            ' The trimmed ID goes through SQLStr before being concatenated into the query.
            Dim SQL As String = "Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & SQLStr(txtStatusDetBy.Text.Trim)
            Dim dt As DataTable = Nothing
            CreateAndFillDt(SQL, dt, Nothing)

            ' An unknown ID blanks the label so a stale name is not left showing.
            If dt.Rows.Count = 0 Then
                lblStatusDeterminedBy.Text = ""
                Exit Sub
            End If

            Dim row As DataRow = dt.Rows(0)
            ' Only the first matching row is used. Its three name parts are joined by nested CC
            ' calls and prefixed with "Dr. ".
            lblStatusDeterminedBy.Text = "Dr. " & CC(DbStr(row!FirstName), CC(DbStr(row!MiddleName), DbStr(row!LastName)))
        Else
            lblStatusDeterminedBy.Text = ""
        End If
    End Sub

    Private Sub cmbControlEvent_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbControlEvent.SelectedIndexChanged
        If cmbControlEvent.Text.ToLower = "amendment request" Then
            gbAmendmentRequest.Enabled = True
        Else
            ' Every amendment field is cleared and the status reset to index 0 before the group is
            ' disabled, so no hidden amendment data stays on the record.
            txtAmendmentText.Clear()
            txtReqBy.Clear()
            cmbStatus.SelectedIndex = 0
            txtStatusDetBy.Clear()
            lblStatusDeterminedBy.Text = ""
            dtStatusDate.Clear()
            tmStatusTime.Clear()
            gbAmendmentRequest.Enabled = False
        End If
    End Sub

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        ' The lookup works only in new or edit mode. In any other mode the button does nothing.
        If DEMode = FormModeEnum.NewEntryMode OrElse DEMode = FormModeEnum.EditEntryMode Then
            Using medST As New frmNNMMedStaffFindID(CurrentUser.MedicalStaffID, "D")
                If medST.ShowDialog = Windows.Forms.DialogResult.OK Then
                    txtStatusDetBy.Text = medST.FoundUserID
                    ' Setting Text from code does not raise Validated, so the handler is called
                    ' directly to refresh the name label.
                    txtStatusDetBy_Validated(Nothing, Nothing)
                End If
            End Using
        End If
    End Sub

    Private Sub cmbStatus_Leave(sender As Object, e As EventArgs) Handles cmbStatus.Leave
        MyBase.OnLostFocus(e)
        ' Skipping the check while Cancel or Close has focus lets the user abandon the form
        ' without picking a status.
        If Not cmdCancel.Focused AndAlso Not cmdClose.Focused Then
            ' Index 0 or -1 (nothing selected) is rejected and focus is sent back to the combo.
            If cmbStatus.SelectedIndex <= 0 Then
                MsgBox("The Status for an amendment must be either 'Accepted', 'Denied', or 'Pending'.", MsgBoxStyle.OkOnly, "Error Message")
                cmbStatus.Focus()
            ElseIf cmbStatus.SelectedIndex = 1 Then
                dtStatusDate.Clear()
                tmStatusTime.Clear()
            Else
                ' Any index above 1 stamps the status with WorkingDateTime, for example 14:05 for
                ' the time as HH:mm.
                dtStatusDate.Value = NDDateTime.DateOnly(WorkingDateTime)
                tmStatusTime.Value = NDDateTime.TimeOnly(WorkingDateTime).ToString("HH:mm")
            End If
        End If
    End Sub
End Class
End Namespace
