' Shows and edits one infant procedure record. The constructor looks up the procedure code, loads
' or seeds the procedure model, and hides the completion fields for codes that do not allow a
' timeframe. It then pairs each input control with a model column through the control manager.
' Load fills the staff name labels, decides whether the event flowsheet button is shown and
' coloured, and applies read-only security. Apply gathers the screen values, derives the end
' fields and procedure type, validates and commits, and sets ErrorFound, which OK and the
' flowsheet button read before going on. The flowsheet button needs a saved record and opens one
' non-modal flowsheet window owned by this form.
Imports System.Text
Imports Garvefen.UIHelpers
Imports Garvefen.NNM
Imports Garvefen.NNM.EventFlowsheet
Imports Garvefen.NNM.EventFlowsheet.EventFlowsheetFunctions
Imports ProcedureCodes = dsUbPick.ProcedureCodesDataTable
Imports InfantProcedures = dsUbPick.InfantProceduresDataTable
Imports InfProcedureRow = dsUbPick.InfantProceduresRow
Imports GarvefenConnectionLib
Imports C1.Win.C1Input
Namespace NNM
Public Class frmNNMProcedureEntry
    Inherits frmNNMPtBase

#Region "Properties"
    Property Key As String
    Property Description As String
    Property IsEdit As Boolean

    ''' <summary>
    ''' Set while the flowsheet is being opened or is open, so a repeat click only brings the
    ''' existing window to the front. Every path in cmdEventFlowsheet_Click that fails to open a
    ''' window resets it, and FormClosed clears it.
    ''' </summary>
    Dim _ignoreEventFlowsheetClick As Boolean = False
    ''' <summary>
    ''' Its Shown and FormClosed handlers are attached with AddHandler when the window is opened,
    ''' not through Handles clauses.
    ''' </summary>
    Private WithEvents _frmEventFlowsheet As frmEventFlowsheet
    ''' <summary>
    ''' True once a flowsheet linked to this procedure is found on load or opened here, and always
    ''' set together with the pink button colour.
    ''' </summary>
    Private _hasEventFlowsheet As Boolean = False
    ''' <summary>
    ''' Decides whether the flowsheet button is shown at all. It is written to the model's
    ''' EventFlowsheetEnable column on every apply, so an existing record that once allowed
    ''' flowsheets keeps the button even if its procedure code no longer enables it.
    ''' </summary>
    Private _canHaveEventFlowsheet As Boolean = False
    Private Property ActiveAdmission As AdmissionData

    Private Property mdlInfantProcedure As mdlNNMInfantProcedure
    Private Property CtlManager As NNMCtlManager

    ''' <summary>
    ''' Reset at the start of each apply. OK and the flowsheet button read it right after calling
    ''' cmdApply_Click to learn whether validation or commit failed.
    ''' </summary>
    Private Property ErrorFound As Boolean
    ''' <summary>
    ''' Used only to default the start date and time of a new entry.
    ''' </summary>
    Private Property WorkingDateTime As Date
#End Region

#Region "Construction"
    ''' <summary>
    ''' An InfantProcedureID of Nothing means a new entry; any other value loads the existing row
    ''' for the infant's OrgID. The procedure row from Get_Procedure is read directly for
    ''' Description and its flags.
    ''' </summary>
    Public Sub New(ProcedureCodeID As String, InfantProcedureID As Object, Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(Infant, "frmInfantProcedures")
        InitializeComponent()
        Dim procRow As DataRow = Get_Procedure(ProcedureCodeID)
        Me.lblProc.Text = GenericADO.DbStr(procRow("Description"))
        Me.ActiveAdmission = Infant.ActiveAdmission
        Me.WorkingDateTime = WorkingDateTime
        Me.Text = lblProc.Text

        If IsNothing(InfantProcedureID) Then
            ' A new entry gets a seeded model stamped with the procedure code. Here flowsheets are
            ' allowed only when the procedure code enables them.
            Me.mdlInfantProcedure = New mdlNNMInfantProcedure(ModelDataSeed.CreateEntrySeed("InfantProcedures"), Me.Infant)
            Me.mdlInfantProcedure("ProcedureCodeID") = ProcedureCodeID
            Me._canHaveEventFlowsheet = GenericADO.DbBool(procRow("EventFlowsheetEnable"))
        Else
            Dim sqlKey = " OrgID = " & GenericADO.SQLStr(Me.Infant.OrgID) & " and InfantProcedureID = " & GenericADO.SQLInt(InfantProcedureID)
            Me.mdlInfantProcedure = New mdlNNMInfantProcedure(ModelDataSeed.GetEntrySeed("InfantProcedures", sqlKey), Me.Infant)

            ' For an existing record, flowsheets are allowed when either the code enables them now
            ' or the stored record was saved with the flag set.
            If GenericADO.DbBool(procRow("EventFlowsheetEnable")) Then
                Me._canHaveEventFlowsheet = True
            Else
                Me._canHaveEventFlowsheet = GenericADO.DbBool(mdlInfantProcedure("EventFlowsheetEnable"))
            End If

        End If
        ' Procedures without a timeframe hide every completion control and relabel the start
        ' fields. Apply later copies the start values into the end fields, so these controls are
        ' never read for such procedures.
        If Not GenericADO.DbBool(procRow("TimeFrameAllow")) Then
            Me.mdlInfantProcedure.TimeframeProcedure = False
            Me.dtCompDate.Visible = False
            Me.tmCompTime.Visible = False

            Me.lblComplete.Visible = False
            Me.txtCompletedBy.Visible = False

            Me.lblComplete.Visible = False
            Me.lblCompletedBy.Visible = False
            Me.lblCompleted.Visible = False
            Me.cmdFindCompletedBy.Visible = False

            Me.cmdNow.Visible = False
            Me.cmdCopy.Visible = False
            Me.lblStartDate.Text = "Procedure Date:"
            Me.lblStartedBy.Text = "Performed By:"
        Else
            Me.mdlInfantProcedure.TimeframeProcedure = True
        End If

        ' Each strategy pairs a model column name with one control. Entity is assigned only after
        ' all strategies are added and cmbReason is filled, so the reason list already holds its
        ' items when the manager receives the model.
        CtlManager = New NNMCtlManager(Me)
        With Me.CtlManager
            .AddCtlStrategy(New CtlStrategyDate("DateStarted", Me.dtStartDate))
            .AddCtlStrategy(New CtlStrategyTime("TimeStarted", Me.tmStartTime))

            .AddCtlStrategy(New CtlStrategyDate("DateEnded", Me.dtCompDate))
            .AddCtlStrategy(New CtlStrategyTime("TimeEnded", Me.tmCompTime))

            .AddCtlStrategy(New CtlStrategyTextBox("PerformedByStaffID", Me.txtStartedBy))
            .AddCtlStrategy(New CtlStrategyTextBox("CompletedByStaffID", Me.txtCompletedBy))
            .AddCtlStrategy(New CtlStrategyTextBox("ProcVerifiedByStaffID", Me.txtVerifiedBy))

            .AddCtlStrategy(New CtlStrategyComboBoxFlowsheet("ProcVerifyMethodID", Me.cmbVerifyMethod))
            Dim sql As String = ""
            ' The list holds the current admission's problems that are not marked EntryErr, plus
            ' the problem code already stored as the reason. That way a saved reason still appears
            ' even if its problem was later marked EntryErr or belongs to another admission.
            sql = "SELECT InfantProblems.ProblemCodeID, InfantProblems.ProblemCodeID + '  ' + ProblemCodes.Description AS Mydescription " &
                  "FROM InfantProblems LEFT OUTER JOIN ProblemCodes ON InfantProblems.ProblemCodeID = ProblemCodes.ProblemCodeID " &
                  " Where (admitID = " & GenericADO.SQLInt(ActiveAdmission.AdmitID) & " And DiagnosisStatusCodeID <> 'EntryErr')" &
                  " or InfantProblems.ProblemCodeID = " & GenericADO.SQLStr(mdlInfantProcedure("ReasonForDiagnosisCodeID"))
            .AddCtlStrategy(New CtlStrategyComboBox("ReasonForDiagnosisCodeID", Me.cmbReason))
            FillComboBoxSQL(Me.cmbReason, sql, "MyDescription", "ProblemCodeID")
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", Me.lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", Me.lblUpdatedOn, "M/d/yy HH:mm:ss"))

            .Entity = mdlInfantProcedure
        End With

        ' New entries start at WorkingDateTime with the current user as performer. Setting Text in
        ' code does not raise Validated, so the name label is refreshed by a direct call. Admit
        ' procedure codes pre-check the admit box; existing rows check it when ProcedureType is
        ' "A".
        If IsNothing(InfantProcedureID) Then
            Me.dtStartDate.Value = Me.WorkingDateTime.Date
            Me.tmStartTime.Value = Me.WorkingDateTime.TimeOfDay
            Me.txtStartedBy.Text = CurrentUser.MedicalStaffID
            Me.txtStartedBy_Validated(Nothing, Nothing)
            If GenericADO.DbBool(procRow("AdmitProcedure")) Then
                Me.chkAdmitType.Checked = True
            End If
        ElseIf GenericADO.DbStr(Me.mdlInfantProcedure("ProcedureType")) = "A" Then
            Me.chkAdmitType.Checked = True
        End If
    End Sub

    Private Sub frmNNMProcedureEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Refreshes all three name labels from whatever IDs the boxes hold now, as they are not
        ' otherwise filled until a box is validated.
        Me.txtCompletedBy_Validated(Nothing, Nothing)
        Me.txtStartedBy_Validated(Nothing, Nothing)
        Me.txtVerifiedBy_Validated(Nothing, Nothing)

        cmdEventFlowsheet.Enabled = False
        cmdEventFlowsheet.UseVisualStyleBackColor = True
        Me.cmdEventFlowsheet.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.cmdEventFlowsheet.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue

        If _canHaveEventFlowsheet Then
            cmdEventFlowsheet.Visible = True

            cmdEventFlowsheet.Enabled = True
            _hasEventFlowsheet = False

            ' Only a committed record can have a linked flowsheet. The query matches org, patient,
            ' admission, type 'procedure' and LinkedID equal to this procedure's ID; TOP 1 1
            ' yields 1 when any match exists.
            If Not Me.mdlInfantProcedure.IsNewAndUncommited Then
                Dim sb As New System.Text.StringBuilder
                sb.AppendLine(" SELECT TOP 1 1 ")
                sb.AppendLine(" FROM   EventFlowsheets ")
                sb.AppendLine(" WHERE  OrgId = " & GenericADO.SQLStr(Me.mdlInfantProcedure("OrgID")))
                sb.AppendLine("        And PatientID = " & GenericADO.SQLInt(Me.mdlInfantProcedure("PatientID")))
                sb.AppendLine("        And AdmitID = " & GenericADO.SQLInt(Me.mdlInfantProcedure("AdmitID")))
                sb.AppendLine("        And EventType = 'procedure' ")
                sb.AppendLine("        AND LinkedID = " & GenericADO.SQLStr(Me.mdlInfantProcedure("InfantProcedureID")))

                _hasEventFlowsheet = GenericADO.DbBool(ICLADO.ExecScalar(sb.ToString, Nothing, False))
            Else
                _hasEventFlowsheet = False
            End If

            If _hasEventFlowsheet Then
                Me.cmdEventFlowsheet.UseVisualStyleBackColor = False
                Me.cmdEventFlowsheet.BackColor = System.Drawing.Color.LightPink
            Else
                cmdEventFlowsheet.UseVisualStyleBackColor = True
                cmdEventFlowsheet.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
                cmdEventFlowsheet.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
            End If
        Else
            cmdEventFlowsheet.Visible = False
        End If

        ' Read-only users lose Apply and OK and every managed input. The KeyDown handlers below
        ' treat cmdApply.Enabled as the sign that editing is allowed.
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            Me.cmdApply.Enabled = False
            Me.cmdOk.Enabled = False
            CtlManager.DisableInputs()
        End If

    End Sub
#End Region

#Region "Initialization Subs"
    ''' <summary>
    ''' Delete or Backspace clears the reason selection and text, but only while editing is allowed.
    ''' </summary>
    Private Sub cmbReason_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbReason.KeyDown
        If cmdApply.Enabled Then
            If (e.KeyCode = Keys.Delete) Or (e.KeyCode = Keys.Back) Then
                Me.cmbReason.SelectedItem = Nothing
                Me.cmbReason.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same clearing rule as the reason combo, for the verify method.
    ''' </summary>
    Private Sub cmbVerifyMethod_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVerifyMethod.KeyDown
        If cmdApply.Enabled Then
            If (e.KeyCode = Keys.Delete) Or (e.KeyCode = Keys.Back) Then
                Me.cmbVerifyMethod.SelectedItem = Nothing
                Me.cmbVerifyMethod.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Once a completion date is present, completed-by defaults to the current user if it is blank,
    ''' and its name label is refreshed. cmdNow also calls this after filling the date.
    ''' </summary>
    Private Sub dtCompDate_LostFocus(sender As Object, e As EventArgs) Handles dtCompDate.LostFocus
        If Not dtCompDate.ValueIsDbNull AndAlso Trim(dtCompDate.Text) <> "" Then
            If Trim(txtCompletedBy.Text) = "" Then
                txtCompletedBy.Text = CurrentUser.MedicalStaffID
            End If
            txtCompletedBy_Validated(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Returns the row only when exactly one ProcedureCodes row matches. Zero or duplicate matches
    ''' give Nothing.
    ''' </summary>
    Private Function Get_Procedure(ByVal CodeID As String) As DataRow
        Dim returnRow As DataRow = Nothing
        Dim dt As DataTable = Nothing
        ICLADO.CreateAndFillDt("SELECT * FROM ProcedureCodes WHERE ProcedureCodeID = " & GenericADO.SQLStr(CodeID), dt, ICLADO.CnGetTransaction)
        If dt.Rows.Count = 1 Then returnRow = dt.Rows(0)

        Return returnRow
    End Function
#End Region

#Region "Button Clicks"

    Private Sub cmdHelp_Click()
        ShowNNMHelp(Me, "Procedure_Detail_Screen.htm")
    End Sub

    ''' <summary>
    ''' A new, uncommitted model is deleted so the seeded row does not linger. An existing model
    ''' with edits has them rejected. The model reference is dropped before closing.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        If Me.mdlInfantProcedure.IsNewAndUncommited Then
            'if i was a new row I did not commit, make sure to delete!
            Me.mdlInfantProcedure.Delete()
        ElseIf Me.mdlInfantProcedure.HasChanges() Then
            Me.mdlInfantProcedure.RejectChanges()
        End If

        Me.mdlInfantProcedure = Nothing
        Me.Close()
    End Sub

#Region "NameLabels - Find/Validation"

    ''' <summary>
    ''' A blank ID or one not found in MedicalStaff clears the label. Otherwise first, middle and
    ''' last names are combined through CC. The started-by and verified-by handlers follow the same
    ''' pattern.
    ''' </summary>
    Private Sub txtCompletedBy_Validated(sender As Object, e As EventArgs) Handles txtCompletedBy.Validated
        If txtCompletedBy.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtCompletedBy.Text.Trim), dt, Nothing)
            If dt.Rows.Count = 0 Then
                Me.lblCompleted.Text = ""
            Else
                With dt.Rows(0)
                    Me.lblCompleted.Text = CC(GenericADO.DbStr(.Item("FirstName")), CC(GenericADO.DbStr(.Item("MiddleName")), GenericADO.DbStr(.Item("LastName"))))
                End With
            End If
        Else
            Me.lblCompleted.Text = ""
        End If
    End Sub


    Private Sub cmdFindCompletedBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindCompletedBy.Click
        ' Only an OK result copies the found ID and refreshes the label. The dialog is disposed
        ' either way.
        Dim frmMedStaffFindID As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("", "", True))
        If frmMedStaffFindID.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtCompletedBy.Text = frmMedStaffFindID.FoundUserID
            Me.txtCompletedBy_Validated(Nothing, Nothing)
        End If
        frmMedStaffFindID.Dispose()
    End Sub


    Private Sub txtStartedBy_Validated(sender As Object, e As EventArgs) Handles txtStartedBy.Validated
        If txtStartedBy.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtStartedBy.Text.Trim), dt, Nothing)
            If dt.Rows.Count = 0 Then
                Me.lblStarted.Text = ""
            Else
                With dt.Rows(0)
                    Me.lblStarted.Text = CC(GenericADO.DbStr(.Item("FirstName")), CC(GenericADO.DbStr(.Item("MiddleName")), GenericADO.DbStr(.Item("LastName"))))
                End With
            End If
        Else
            Me.lblStarted.Text = ""
        End If
    End Sub

    Private Sub cmdFindStartedBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindStartedBy.Click
        Dim frmMedStaffFindID As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("", "", True))
        If frmMedStaffFindID.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtStartedBy.Text = frmMedStaffFindID.FoundUserID
            Me.txtStartedBy_Validated(Nothing, Nothing)
        End If
        frmMedStaffFindID.Dispose()
    End Sub

    Private Sub txtVerifiedBy_Validated(sender As Object, e As EventArgs) Handles txtVerifiedBy.Validated

        If txtVerifiedBy.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtVerifiedBy.Text.Trim), dt, Nothing)
            If dt.Rows.Count = 0 Then
                Me.lblVerified.Text = ""
            Else
                With dt.Rows(0)
                    Me.lblVerified.Text = CC(GenericADO.DbStr(.Item("FirstName")), CC(GenericADO.DbStr(.Item("MiddleName")), GenericADO.DbStr(.Item("LastName"))))
                End With
            End If
        Else
            Me.lblVerified.Text = ""
        End If
    End Sub

    Private Sub cmdFindVerifiedBy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindVerifiedBy.Click
        Dim frmMedStaffFindID As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("", "", True))
        If frmMedStaffFindID.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtVerifiedBy.Text = frmMedStaffFindID.FoundUserID
            Me.txtVerifiedBy_Validated(Nothing, Nothing)
        End If
        frmMedStaffFindID.Dispose()

    End Sub
#End Region

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        ' Copies the performer ID into completed-by and refreshes its label, since setting Text
        ' does not raise Validated.
        txtCompletedBy.Text = Me.txtStartedBy.Text
        txtCompletedBy_Validated(Nothing, Nothing)
    End Sub

    Private Sub cmdNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNow.Click
        ' Takes the date and time from ICLADO.SQLServerDateTime rather than the local clock. It
        ' then runs the completion-date defaulting for completed-by.
        dtCompDate.Value = ICLADO.SQLServerDateTime.Date
        tmCompTime.Value = ICLADO.SQLServerDateTime.TimeOfDay
        dtCompDate_LostFocus(Nothing, Nothing)
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Procedure_Detail_Screen.htm")
    End Sub

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        ' Screen values are gathered first so the derived columns set below are not overwritten by
        ' the controls.
        Me.CtlManager.GetScreenValues()

        ' Single-point procedures copy start into end. For example, a start of 10:15 by performer
        ' X is stored as ended 10:15, completed by X.
        If Not mdlInfantProcedure.TimeframeProcedure Then
            Me.mdlInfantProcedure.Item("DateEnded") = Me.mdlInfantProcedure.Item("DateStarted")
            Me.mdlInfantProcedure.Item("TimeEnded") = Me.mdlInfantProcedure.Item("TimeStarted")
            Me.mdlInfantProcedure.Item("CompletedbyStaffID") = Me.mdlInfantProcedure.Item("PerformedByStaffID")
        End If

        ' ProcedureType is "A" when the admit box is checked and "L" otherwise.
        If chkAdmitType.Checked Then
            Me.mdlInfantProcedure.Item("ProcedureType") = "A"
        Else
            Me.mdlInfantProcedure.Item("ProcedureType") = "L"
        End If

        ' Persists the flowsheet permission so a later reopen of this record keeps the button
        ' available.
        Me.mdlInfantProcedure.Item("EventFlowsheetEnable") = Me._canHaveEventFlowsheet

        Me.ErrorFound = False
        ' OrElse means Commit is tried only after validation passes. Either failure shows
        ' Err.Description. A concurrency problem closes the form; otherwise focus moves to the
        ' control mapped to Err.FieldName.
        If (Not Me.mdlInfantProcedure.ValidateEntryForCommit()) OrElse (Not Me.mdlInfantProcedure.Commit()) Then
            Me.ErrorFound = True
            MsgBox(Me.mdlInfantProcedure.Err.Description, MsgBoxStyle.Critical, Me.mdlInfantProcedure.Err.Title)
            If Me.mdlInfantProcedure.Err.ConcurrencyProblem Then
                Me.Close()
            Else
                Me.CtlManager.FocusCtl(Me.mdlInfantProcedure.Err.FieldName)
            End If
        End If

        ' Runs whether or not the commit succeeded, so the screen reflects the model afterwards.
        Me.CtlManager.SetScreenValues()
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' OK is Apply followed by closing, and the form stays open when Apply reports an error.
        cmdApply_Click(Nothing, Nothing)
        If Not Me.ErrorFound Then
            Me.Close()
        End If
    End Sub
#End Region

#Region "Event Flowsheet"

    Private Sub cmdEventFlowsheet_Click(sender As Object, e As EventArgs) Handles cmdEventFlowsheet.Click
        'make sure any modal screen on top has focus
        If _frmEventFlowsheet IsNot Nothing Then
            ' Brings an already open flowsheet window forward before the click is ignored.
            _frmEventFlowsheet.BringToFront()
        End If

        If _ignoreEventFlowsheetClick Then Exit Sub

        If CheckForFlowsheetAndPrompt() = False Then
            Exit Sub
        End If

        'disable screen until flowsheet is closed
        _ignoreEventFlowsheetClick = True
        ' A flowsheet links to the saved InfantProcedureID, so unsaved or edited records must be
        ' saved first. Declining, or a failed save, resets the click flag and stops.
        If mdlInfantProcedure.IsNewAndUncommited OrElse mdlInfantProcedure.HasChanges Then
            If MsgBox("You must save before you can use the Event Flowsheet." & vbCrLf & vbCrLf & "Do you want to save?", MsgBoxStyle.YesNo, "Save To Continue") = MsgBoxResult.Yes Then
                'now run normal save process and only open flowsheet if save is successful.
                cmdApply_Click(Nothing, System.EventArgs.Empty)
                If ErrorFound Then
                    'either the save didn't happen or validation failed.
                    _ignoreEventFlowsheetClick = False
                    Exit Sub
                End If
            Else
                _ignoreEventFlowsheetClick = False
                Exit Sub
            End If
        End If

        'ok, screen is saved, we are free to allow this to run
        Dim evFS As mdlEventFlowsheet = mdlEventFlowsheet.GetEventFlowsheet(Me.Infant, "procedure", Me.mdlInfantProcedure.Item("InfantProcedureID").ToString)
        If evFS IsNot Nothing Then
            _frmEventFlowsheet = New frmEventFlowsheet(evFS)
        Else
            evFS = frmEventFlowsheetPicker.NewEventFlowsheet(Me.Infant, "procedure", Me.mdlInfantProcedure.Item("InfantProcedureID").ToString)
            If evFS IsNot Nothing Then _frmEventFlowsheet = New frmEventFlowsheet(evFS)
        End If

        'make sure it can be created before action this way
        If _frmEventFlowsheet IsNot Nothing Then
            AddHandler _frmEventFlowsheet.Shown, AddressOf frmEventFlowsheet_Shown
            AddHandler _frmEventFlowsheet.FormClosed, AddressOf frmEventFlowsheet_FormClosed
            ' Shown non-modally with this form as owner. Created confirms the window really opened
            ' before the button turns pink; otherwise the window is disposed and clicks are
            ' re-enabled.
            _frmEventFlowsheet.Show(Me)

            If _frmEventFlowsheet.Created Then
                cmdEventFlowsheet.UseVisualStyleBackColor = False
                Me.cmdEventFlowsheet.BackColor = System.Drawing.Color.LightPink
                _hasEventFlowsheet = True
            Else
                'problem, enable and close
                _frmEventFlowsheet.Dispose()  'should not have been opened yet
                _frmEventFlowsheet = Nothing
                _ignoreEventFlowsheetClick = False
            End If
        Else
            _ignoreEventFlowsheetClick = False
        End If
    End Sub
    ''' <summary>
    ''' Re-enables clicks and disposes the window. OK comes back only for users who are not
    ''' read-only, and Cancel always comes back.
    ''' </summary>
    Private Sub frmEventFlowsheet_FormClosed(sender As Object, e As FormClosedEventArgs)
        _ignoreEventFlowsheetClick = False
        _frmEventFlowsheet.Dispose()
        _frmEventFlowsheet = Nothing
        Me.cmdOk.Enabled = (Me.SecurityLevel <> UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel)
        Me.cmdCancel.Enabled = True
    End Sub
    ''' <summary>
    ''' OK and Cancel stay disabled while the flowsheet is open, so this form cannot be closed or
    ''' discarded underneath it.
    ''' </summary>
    Private Sub frmEventFlowsheet_Shown(sender As Object, e As EventArgs)
        _ignoreEventFlowsheetClick = True
        Me.cmdOk.Enabled = False
        Me.cmdCancel.Enabled = False

    End Sub
#End Region

End Class
End Namespace
