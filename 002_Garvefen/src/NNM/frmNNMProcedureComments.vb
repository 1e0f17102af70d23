' Edits the comment that the logged-in staff member has made on one procedure for an infant. The
' constructor loads the comment row matching this procedure and the current user's staff ID, or
' creates a blank one. It then binds the row's columns to the controls through CtlManager. Save
' copies the screen into the model, then validates and commits it before refreshing the screen.
' Save and Close relies on the ErrorFound flag that Save leaves behind. Generate Text appends
' stored global and personal template text to the comment box.
Imports Garvefen.CritLib.UserRoles

Namespace NNM
''' <summary>
''' For dealing with comments made in the Procedures Intervintions screen.
''' </summary>
Public Class frmNNMProcedureComments
  Inherits frmNNMPtBase

#Region " Member Variables "

  Private _CommentType As String
  Private _CurrentInfantProcedure As mdlNNMInfantProcedure
  Private _mdlInfantProcedureComment As mdlNNMInfantProcedureComment
  Private _Infant As NNMInfant
  Private _ProcedureName As String
  Private _WorkingDateTime As Date
  Private Property CtlManager As NNMCtlManager
  ''' <summary>
  ''' Reset and set by cmdSave_Click; cmdSaveandclose_Click reads it right after calling Save to
  ''' decide whether to close.
  ''' </summary>
  Private Property ErrorFound As Boolean

#End Region

#Region "Properties"

  Friend WriteOnly Property CommentType As String
    Set(ByVal Value As String)
      _CommentType = Value
    End Set
  End Property

#End Region

#Region " Form Constructors and  Events "

  Public Sub New(CurrentProcedure As mdlNNMInfantProcedure, Infant As NNMInfant, ProcedureDescription As String, WorkingDateTime As Date)
    MyBase.New(Infant, "frmProcedureComments")

    'This call is required by the Windows Form Designer.
    InitializeComponent()
    _Infant = Infant
    _CurrentInfantProcedure = CurrentProcedure
    _ProcedureName = ProcedureDescription
    _WorkingDateTime = WorkingDateTime
    ' Filtering on both the procedure ID and the current user's staff ID gives each staff member a
    ' separate comment row for the same procedure.
    Dim sWhere = "InfantProcedureID = " & GenericADO.SQLInt(_CurrentInfantProcedure("InfantProcedureID")) & " AND CommentsByStaffID = " & GenericADO.SQLStr(CurrentUser.MedicalStaffID)
    Dim Seed As ModelDataSeed = ModelDataSeed.GetEntrySeedWhereNoRecordFoundIsOK("ProcedureComments", sWhere, _Infant)
    ' When no row matches, the seed comes back as Nothing, so a fresh "ProcedureComments" seed is
    ' created instead.
    If Not Seed Is Nothing Then
      _mdlInfantProcedureComment = New mdlNNMInfantProcedureComment(Seed, CurrentProcedure, _Infant)
    Else
      _mdlInfantProcedureComment = New mdlNNMInfantProcedureComment(ModelDataSeed.CreateEntrySeed("ProcedureComments"), CurrentProcedure, _Infant)
    End If
    Me.CtlManager = New NNMCtlManager(Me)

    ' Each strategy pairs a column name with a control; GetScreenValues, SetScreenValues, FocusCtl
    ' and DisableInputs later work through these pairs.
    With CtlManager
      .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDate))
      .AddCtlStrategy(New CtlStrategyTime("DataTime", tmStartTime))
      .AddCtlStrategy(New CtlStrategyTextBox("CommentsByStaffid", Me.txtStaffID))
      .AddCtlStrategy(New CtlStrategyTextBox("GeneralComments", Me.txtProcedureComments))
      .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", Me.lblUpdatedBy))
      .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", Me.lblUpdatedOn, "M/d/yy HH:mm:ss"))
    End With
    CtlManager.Entity = _mdlInfantProcedureComment

    ' A new, uncommitted comment is linked to the procedure and defaults to the current user and
    ' to the procedure's start date and time.
    If _mdlInfantProcedureComment.IsNewAndUncommited Then
      _mdlInfantProcedureComment.Item("InfantProcedureID") = _CurrentInfantProcedure("InfantProcedureID")
      txtStaffID.Text = Garvefen.NNM.CurrentUser.MedicalStaffID
      Me.dtDate.Value = _CurrentInfantProcedure("DateStarted")
      Me.tmStartTime.Value = _CurrentInfantProcedure("TimeStarted")
    End If
    ' Fills the staff name label for the ID already in the box, because setting the text in code
    ' does not raise Validated.
    txtStaffID_Validated(Nothing, Nothing)
  End Sub

  Private Sub frmNNMProcedureComments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.dtDate.Enabled = False
    Me.tmStartTime.Enabled = False
    Me.Text = "Procedure Comments for " & _ProcedureName & " done for " & _Infant.FullName & " on " & GenericADO.DbDateTimeCombineStr(_CurrentInfantProcedure("DateStarted"), _CurrentInfantProcedure("TimeStarted")) & "   -  LOGGED IN USERID: " & Garvefen.NNM.CurrentUser.MedicalStaffID
    ' Delete is enabled only when comment text exists, so a blank new entry cannot be deleted.
    If txtProcedureComments.Text = "" Then
      cmdDelete.Enabled = False
    Else
      cmdDelete.Enabled = True
    End If

    ' Generate is enabled and shown if either global or personal text is allowed; Maintain stays
    ' visible only when personal text is allowed.
    If CBool(NNMConfig.NNMConfigItem("AllowPersonalProcedureComments")) Or CBool(NNMConfig.NNMConfigItem("AllowGlobalProcedureComments")) Then
      cmdGenerateText.Enabled = True
    Else
      cmdGenerateText.Enabled = False
    End If
    cmdGenerateText.Visible = CBool(NNMConfig.NNMConfigItem("AllowPersonalProcedureComments")) Or CBool(NNMConfig.NNMConfigItem("AllowGlobalProcedureComments"))

    If Not CBool(NNMConfig.NNMConfigItem("AllowPersonalProcedureComments")) Then cmdMaintainText.Visible = False

    ' Runs after the enabling above, so read-only users are blocked from saving, deleting and
    ' generating, and every bound input is disabled.
    If MyBase.SecurityLevel = NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
      cmdGenerateText.Enabled = False
      cmdSave.Enabled = False
      cmdDelete.Enabled = False
      cmdSaveAndClose.Enabled = False
      CtlManager.DisableInputs()
    End If

  End Sub

#End Region

#Region "Click Events"

  Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
    If MsgBox("Are you sure you want to delete this comment?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
      ' Failure in either validation or the delete itself shows the model's error if it has one,
      ' else a generic message, and leaves the form open.
      If _mdlInfantProcedureComment.ValidateEntryForDelete Then
        If _mdlInfantProcedureComment.Delete Then
          _mdlInfantProcedureComment = Nothing
          Me.Close()
        Else
          If _mdlInfantProcedureComment.HasError Then
            modMsgBox.MsgBox(_mdlInfantProcedureComment.Err.Description, vbCritical, _mdlInfantProcedureComment.Err.Title)
          Else
            modMsgBox.MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", vbCritical, "Unable To Delete")
          End If
        End If
      Else
        If _mdlInfantProcedureComment.HasError Then
          modMsgBox.MsgBox(_mdlInfantProcedureComment.Err.Description, vbCritical, _mdlInfantProcedureComment.Err.Title)
        Else
          modMsgBox.MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", vbCritical, "Unable To Delete")
        End If
      End If
    End If
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    ' Throws away uncommitted edits to the model before closing.
    _mdlInfantProcedureComment.RejectChanges()
    _mdlInfantProcedureComment = Nothing
    Me.Close()
  End Sub

  Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
    ShowNNMHelp(Me, "Procedure_Comments_Screen.htm")
  End Sub

  Private Sub Fill_CommentBy_Label()
    If txtStaffID.Text = "" Then
      lblStaff.Text = ""
      Exit Sub
    End If
    txtStaffID_Validated(Nothing, Nothing)
  End Sub

  ''' <summary>
  ''' Looks up the trimmed ID in MedicalStaff; a blank ID or no matching row clears the name label.
  ''' </summary>
  Private Sub txtStaffID_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStaffID.Validated
    If txtStaffID.Text.Trim.Length = 0 Then
      lblStaff.Text = ""
      Exit Sub
    End If

    Dim dt As DataTable = Nothing
    ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName, StaffCategory from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtStaffID.Text.Trim), dt)
    If dt.Rows.Count = 0 Then
      lblStaff.Text = ""
    Else
      Dim dr As DataRow = dt.Rows(0)
      ' A staff category of "d", in any case, adds a "Dr." prefix; first, middle and last names
      ' are joined with CC.
      If (GenericADO.DbStr(dr("StaffCategory"))).ToLower = "d" Then
        lblStaff.Text = "Dr. " & CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
      Else
        lblStaff.Text = CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
      End If
    End If
  End Sub

  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    ' Control values must reach the model before validation, because the model is what gets
    ' validated and committed.
    CtlManager.GetScreenValues()
    ErrorFound = False
    ' AndAlso means Commit runs only after validation passes; either failure takes the error
    ' branch.
    If _mdlInfantProcedureComment.ValidateEntryForCommit() AndAlso _mdlInfantProcedureComment.Commit() Then
      cmdDelete.Enabled = True
    Else
      ErrorFound = True
      MsgBox(_mdlInfantProcedureComment.Err.Description, vbCritical, _mdlInfantProcedureComment.Err.Title)
      ' A concurrency problem closes the form; any other error moves focus to the control bound to
      ' the failing field.
      If _mdlInfantProcedureComment.Err.ConcurrencyProblem Then
        Me.Close()
      Else
        CtlManager.FocusCtl(_mdlInfantProcedureComment.Err.FieldName)
      End If
    End If
    ' Runs whether or not the save worked, so the controls, including the UpdatedBy and UpdatedOn
    ' labels, match the model afterwards.
    CtlManager.SetScreenValues()
  End Sub

  Private Sub cmdSaveandclose_Click(sender As Object, e As EventArgs) Handles cmdSaveAndClose.Click
    Call cmdSave_Click(Nothing, Nothing)
    ' If Save hit a concurrency problem, it has already closed the form, even though ErrorFound is
    ' True.
    If Not ErrorFound Then
      Me.Close()
    End If
  End Sub

  Private Sub cmdFind_Click(sender As System.Object, e As System.EventArgs) Handles cmdFind.Click

    Dim Settings As New frmNNMMedStaffFindID.MedStaffFindSettings("", "", True)
    Dim FindFrm As New frmNNMMedStaffFindID(Settings)
    ' On OK, the chosen ID is copied in and the name label is refreshed by hand, since changing
    ' Text in code does not raise Validated.
    If FindFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
      Me.txtStaffID.Text = FindFrm.FoundUserID
      Me.txtStaffID_Validated(Nothing, Nothing)
    End If
    FindFrm.Dispose()
  End Sub

  Private Sub cmdGenerateText_Click(sender As Object, e As EventArgs) Handles cmdGenerateText.Click

    ' Starts from the existing text plus a line break, so template text is appended, not replaced:
    ' existing "A", global "G" and personal "P" give three lines, each ending in CRLF.
    Dim GeneratedText As String = txtProcedureComments.Text & vbCrLf

    'Get global procedure text as per config options, and append text if nonblank
    If Garvefen.NNM.NNMConfig.NNMConfigItem("AllowGlobalProcedureComments") Then
      ' Global template rows are stored under UserID 'A' for the procedure's code.
      Dim TextFromDB As String = DbStr(ICLADO.ExecScalar("Select ProcedureText from ProcedureText where ProcedureCodeID = " & SQLStr(Me._CurrentInfantProcedure("ProcedureCodeID")) & " and UserID = 'A'"))
      If Trim(TextFromDB) <> "" Then
        GeneratedText = GeneratedText & TextFromDB & vbCrLf
      End If
    End If

    'Get personal text as per config options, and append text if nonblank
    If Garvefen.NNM.NNMConfig.NNMConfigItem("AllowPersonalProcedureComments") Then
      ' Personal template rows are keyed by the current user's staff ID; blank results add
      ' nothing.
      Dim TextFromDB As String = DbStr(ICLADO.ExecScalar("Select ProcedureText from ProcedureText where ProcedureCodeID = " & SQLStr(Me._CurrentInfantProcedure("ProcedureCodeID")) & " and UserID = " & SQLStr(CurrentUser.MedicalStaffID)))
      If Trim(TextFromDB) <> "" Then
        GeneratedText = GeneratedText & TextFromDB & vbCrLf
      End If
    End If

    txtProcedureComments.Text = GeneratedText

  End Sub

  Private Sub cmdMaintainText_Click(sender As Object, e As EventArgs) Handles cmdMaintainText.Click

    ' Fetches this user's personal template for the procedure code, or creates a seed for a new
    ' one.
    Dim txtSetup As New mdlSetupBase(ModelDataSeed.GetOrCreateEntrySeed("ProcedureText", "ProcedureCodeID=" & SQLStr(Me._CurrentInfantProcedure("ProcedureCodeID")) & " AND UserID = " & SQLStr(CurrentUser.MedicalStaffID)))

    ' A new template gets its key columns filled so that saving it in the editor creates the
    ' correct row.
    If txtSetup.IsNewAndUncommited Then
      txtSetup("UserID") = CurrentUser.MedicalStaffID
      txtSetup("ProcedureCodeID") = Me._CurrentInfantProcedure("ProcedureCodeID")
    End If

    Dim Frm As New frmMaintainProcedureComment(txtSetup)
    Frm.ShowDialog()
    Frm.Dispose()

  End Sub

  Private Sub cmdDiag_Click(sender As System.Object, e As System.EventArgs) Handles cmdDiag.Click
    ' Opens the infant's diagnoses at the working date and time passed to the constructor.
    Dim Dialog As New frmNNMInfantDiagnoses(_Infant, _WorkingDateTime)
    Dialog.ShowDialog()
    Dialog.Dispose()
  End Sub



#End Region

End Class
End Namespace
