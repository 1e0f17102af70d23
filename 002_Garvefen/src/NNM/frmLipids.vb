' Provides the edit form for a single lipid record. The constructors load or create an mdlLipid
' and bind its fields to the form's controls through a control manager, which copies values
' between the entity and the screen. On Shown, input is enabled or disabled by security level.
' Save copies screen values into the entity, validates it and commits it; Delete and Close remove
' the record or roll it back. CurrentLipidsID holds the ID after a successful save and is set to
' an empty string on the paths that close through delete, a failed commit or Close.
Namespace NNM
Public Class frmLipids
  Inherits frmNNMCfgBase

  Private mvarFromComments As Boolean

  Private Property CtlManager As NNMCtlManager
  Friend Property CurrentLipidsID As String
  ''' <summary>
  ''' Keeps no state of its own: reads and writes go to the control manager's Entity, so every
  ''' assignment here goes through the manager.
  ''' </summary>
  Friend Property CurrentLipid As mdlLipid
    Get
      Return CtlManager.Entity
    End Get
    Set(value As mdlLipid)
      CtlManager.Entity = value
    End Set
  End Property

  Public Sub New(ByVal LipidsID As String)
    Me.New(mdlLipid.GetLipid(LipidsID))

  End Sub

  Public Sub New()
    Me.New(mdlLipid.CreateLipid)
  End Sub

  Public Sub New(ByVal Lipid As mdlLipid)
    MyBase.New("Lipids")

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    CtlManager = New NNMCtlManager(Me)
    With CtlManager
      .AddCtlStrategy(New CtlStrategyTextBox("LipidsID", txtLipidsID))
      .AddCtlStrategy(New CtlStrategyTextBox("Description", txtDescription))
      .AddCtlStrategy(New CtlStrategyNumericTextBox("CaloriesPerMl", txtCaloriesPerMl))
      .AddCtlStrategy(New CtlStrategyNumericTextBox("ConcentrationPercentage", txtConcentrationPercentage))
      .AddCtlStrategy(New CtlStrategyCheckBox("Active", chkActive))
      .AddCtlStrategy(New CtlStrategyCheckBox("QuickEntrySelection", chkQuickEntry))
      .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
      .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
      ' LipidsID is registered as edit-locked. Focus goes to the ID box for a new entry and to the
      ' description box when editing.
      .AddEditLockedField("LipidsID")
      .AddCtlInFocusOnNew(txtLipidsID)
      .AddCtlInFocusOnEdit(txtDescription)
    End With
    ' Assigned last, so the manager has every strategy registered before it receives the entity.
    Me.CurrentLipid = Lipid

  End Sub

  Private Sub frmLipid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
  End Sub

  Private Sub frmLipid_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    ' Only FullAccessLevel gets editable controls; any other level disables the inputs and all
    ' four command buttons.
    If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
      Me.EnableInput()
    Else
      Me.DisableInput()
    End If
  End Sub

  Protected Sub DisableInput()
    Me.CtlManager.DisableInputs()
    Me.cmdNew.Enabled = False
    Me.cmdDelete.Enabled = False
    Me.cmdSave.Enabled = False
    Me.cmdSaveAndClose.Enabled = False
  End Sub

  Protected Overridable Sub EnableInput()
    Me.CtlManager.EnableInputs()
    ' New and Delete stay off while the record is new and uncommitted. After cmdNew, for example,
    ' both remain disabled until a save succeeds and EnableInput runs again.
    Me.cmdNew.Enabled = Not Me.CurrentLipid.IsNewAndUncommited
    Me.cmdDelete.Enabled = Not Me.CurrentLipid.IsNewAndUncommited
    Me.cmdSave.Enabled = True
    Me.cmdSaveAndClose.Enabled = True
  End Sub

  Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
    Me.CurrentLipid = mdlLipid.CreateLipid
    Me.EnableInput()
  End Sub

  Protected Overridable Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click
    ' Screen values must reach the entity before validation, or validation and commit would see
    ' the previous values.
    Me.CtlManager.GetScreenValues()
    If Me.CurrentLipid.ValidateEntryForCommit Then
      If Me.CurrentLipid.Commit Then
        '-- successful commit >>>
        Me.CurrentLipidsID = Me.txtLipidsID.Text
        ' Both save buttons share this handler, and the sender decides whether the form stays open
        ' for more editing or closes.
        If sender Is Me.cmdSave Then
          '-- reset the screen for another entry
          Me.CtlManager.SetScreenValues()
          Me.EnableInput()
        Else
          Me.Close()
        End If
      Else
        '-- the commit was not successful >>>
        Me.CtlManager.FocusCtl(Me.CurrentLipid.Err.FieldName)
        MsgBox(Me.CurrentLipid.Err.Description + vbCrLf + vbCrLf + "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, Me.CurrentLipid.Err.Title)
        Me.Close()
        Me.CurrentLipidsID = ""
      End If
    Else
      '-- the Current Lipid entry is not valid for commit >>>
      If Me.CurrentLipid.HasError Then
        Me.CtlManager.FocusCtl(Me.CurrentLipid.Err.FieldName)
        MsgBox(Me.CurrentLipid.Err.Description, MsgBoxStyle.Exclamation, Me.CurrentLipid.Err.Title)
      End If
    End If
  End Sub

  Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
    ' AndAlso skips the confirmation prompt when no lipid is loaded.
    If Not Me.CurrentLipid Is Nothing AndAlso MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
      If Me.CurrentLipid.ValidateEntryForDelete Then
        If Me.CurrentLipid.Delete Then
          Me.CurrentLipidsID = ""
          Me.Close()
        ElseIf Me.CurrentLipid.HasError Then
          MsgBox(Me.CurrentLipid.Err.Description + "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, Me.CurrentLipid.Err.Title)
          Me.CurrentLipidsID = ""
          Me.Close()
        Else
          ' Neither deleted nor carrying an error: the form stays open and CurrentLipidsID is
          ' kept.
          MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
        End If
      ElseIf Me.CurrentLipid.HasError Then
        Me.CtlManager.FocusCtl(Me.CurrentLipid.Err.FieldName)
        MsgBox(Me.CurrentLipid.Err.Description, MsgBoxStyle.Critical, Me.CurrentLipid.Err.Title)
      End If
    End If
  End Sub

  Protected Overridable Sub CloseAndCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    If Not Me.CurrentLipid Is Nothing Then
      ' Cancelling discards work: a never-committed record is deleted, while an existing one has
      ' its pending changes rejected.
      If Me.CurrentLipid.IsNewAndUncommited Then
        Me.CurrentLipid.Delete()
      Else
        Me.CurrentLipid.RejectChanges()
      End If
    End If
    Me.CurrentLipidsID = ""
    Me.Close()
  End Sub

  Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
    NNMMisc.ShowNNMHelp(Me, "IV_Lipids_Setup_Screen.htm")
  End Sub
End Class
End Namespace
