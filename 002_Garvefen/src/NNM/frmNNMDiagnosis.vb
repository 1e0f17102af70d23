' Edits one diagnosis (problem code) record in a form whose controls are bound to the record's
' fields through an NNMCtlManager. Each constructor resolves a mdlNNMDiagnosis, either loaded by
' ID or newly created, registers one control strategy per field, then hands the record to the
' manager, which holds it as its Entity. On Shown the user's security level decides whether inputs
' and action buttons are enabled. Save copies the screen into the record, validates and commits
' it; Delete validates and removes it; Close discards a new record or rejects pending edits.
' CurrentProblemCodeID ends up holding the last committed ID, or empty after delete, cancel or a
' failed commit.
Namespace NNM
Public Class frmNNMDiagnosis
    Inherits frmNNMCfgBase

    ''' <summary>
    ''' Holds the current record and the field-to-control pairs; every screen read, screen write,
    ''' focus change and enable or disable goes through it.
    ''' </summary>
    Private Property CtlManager As NNMCtlManager
    Dim _CurrentProblemCodeID As String

    ''' <summary>
    ''' Opens an existing record looked up by its problem code ID.
    ''' </summary>
    Public Sub New(ProblemCodeID As String)
        Me.New(mdlNNMDiagnosis.GetDiagnosis(ProblemCodeID))
    End Sub

    ''' <summary>
    ''' Opens a blank record for a new entry.
    ''' </summary>
    Public Sub New()
        Me.New(mdlNNMDiagnosis.CreateDiagnosis())
    End Sub

    ''' <summary>
    ''' Standard constructor used to open problem codes screen
    ''' </summary>
    Public Sub New(ByVal Problem As mdlNNMDiagnosis)
        MyBase.New("frmProblem")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Setup Control Manager
        CtlManager = New NNMCtlManager(Me)
        ' Each strategy pairs a record field name with a control, so GetScreenValues and
        ' SetScreenValues can move values between them by name.
        With CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("ProblemCodeID", txtProblemCodeID))
            .AddCtlStrategy(New CtlStrategyTextBox("ICD10Code", txtICD10Code))
            .AddCtlStrategy(New CtlStrategyTextBox("ICD9Code", txtICD9Code))
            .AddCtlStrategy(New CtlStrategyTextBox("SNOMED", txtSNOMED))
            .AddCtlStrategy(New CtlStrategyTextBox("Description", txtDescription))
            .AddCtlStrategy(New CtlStrategyCheckBox("AvailableForNICUBilling", chkNICUShortList))
            .AddCtlStrategy(New CtlStrategyCheckBox("Active", chkActive))
            ' Stage and age limits use numeric text boxes rather than plain ones.
            .AddCtlStrategy(New CtlStrategyNumericTextBox("StageOrGrade", txtStageGrade))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("AgeAllowedLowLimit", txtAgeLowerLimit))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("AgeAllowedHighLimit", txtAgeUpperLimit))
            .AddCtlStrategy(New CtlStrategyTextBox("VONBirthDefectCode", txtVonBirthDefectCode))
            .AddCtlStrategy(New CtlStrategyTextBox("VONCongenInfCode", txtVONCongenInfCode))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            ' Shows the update time as month and day without leading zeros, a two-digit year, and
            ' 24-hour time with seconds.
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            'Clinical Categories
            .AddCtlStrategy(New CtlStrategyCheckBox("Cardiovascular", chkCard))
            .AddCtlStrategy(New CtlStrategyCheckBox("Dermatologic", chkDerm))
            .AddCtlStrategy(New CtlStrategyCheckBox("DischargePlanning", chkDisch))
            .AddCtlStrategy(New CtlStrategyCheckBox("FluidNutrition", chkFluid))
            .AddCtlStrategy(New CtlStrategyCheckBox("Gastrointestinal", chkGast))
            .AddCtlStrategy(New CtlStrategyCheckBox("GeneralHealth", chkHealth))
            .AddCtlStrategy(New CtlStrategyCheckBox("Genetics", chkGenetics))
            .AddCtlStrategy(New CtlStrategyCheckBox("GenitoUrinary", chkGenito))
            .AddCtlStrategy(New CtlStrategyCheckBox("Hematologic", chkHema))
            .AddCtlStrategy(New CtlStrategyCheckBox("Infection", chkInfect))
            .AddCtlStrategy(New CtlStrategyCheckBox("MetabolicEndocrine", chkMeta))
            .AddCtlStrategy(New CtlStrategyCheckBox("MusculoSkeletal", chkMusc))
            .AddCtlStrategy(New CtlStrategyCheckBox("Neurologic", chkNeuro))
            .AddCtlStrategy(New CtlStrategyCheckBox("Opthalmology", chkOptha))
            .AddCtlStrategy(New CtlStrategyCheckBox("PainSedation", chkPain))
            .AddCtlStrategy(New CtlStrategyCheckBox("Perinatal", chkPerinatal))
            .AddCtlStrategy(New CtlStrategyCheckBox("Respiratory", chkResp))
            .AddCtlStrategy(New CtlStrategyCheckBox("Social", chkSocial))
            .AddCtlStrategy(New CtlStrategyCheckBox("Studies", chkStudies))
            .AddCtlStrategy(New CtlStrategyCheckBox("Surgery", chkSurgery))

            'Classifiers
            .AddCtlStrategy(New CtlStrategyCodeClassifiers("DtEntryClassifiers", grdClassifications))

            ' The ID is marked edit-locked, so a new record puts focus on the ID box while an
            ' existing record puts focus on the description.
            .AddEditLockedField("ProblemCodeID")
            .AddCtlInFocusOnNew(txtProblemCodeID)
            .AddCtlInFocusOnEdit(txtDescription)
        End With
        ' This must come after CtlManager is built, because the CurrentProblem setter writes to
        ' CtlManager.Entity.
        CurrentProblem = Problem
    End Sub
    Private Sub frmNNMProblem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Only full access enables editing; every other level opens the screen read-only.
    ''' </summary>
    Private Sub frmNNMProblem_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            EnableInput()
        Else
            DisableInput()
        End If
    End Sub

    ''' <summary>
    ''' Close and Help are left alone, so a read-only user can still leave the screen or open help.
    ''' </summary>
    Protected Sub DisableInput()
        CtlManager.DisableInputs()
        Me.cmdNew.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdSave.Enabled = False
        Me.cmdSaveAndClose.Enabled = False
    End Sub

    ''' <summary>
    ''' New and Delete stay off while the record is new and uncommitted, and a successful save turns
    ''' them back on. For example, right after cmdNew both are disabled, and after Save both are
    ''' enabled again.
    ''' </summary>
    Protected Overridable Sub EnableInput()
        CtlManager.EnableInputs()
        Me.cmdNew.Enabled = Not CurrentProblem.IsNewAndUncommited
        Me.cmdDelete.Enabled = Not CurrentProblem.IsNewAndUncommited
        Me.cmdSave.Enabled = True
        Me.cmdSaveAndClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Replaces the current record without saving any edits, then re-runs EnableInput so the button
    ''' states match the new record.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        CurrentProblem = mdlNNMDiagnosis.CreateDiagnosis()
        EnableInput()
    End Sub

    ''' <summary>
    ''' Shared by Save and Save-and-Close; the sender decides whether the form stays open.
    ''' </summary>
    Protected Overridable Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click
        ' The screen values must be copied into the record before validation, or the check would
        ' run on stale data.
        CtlManager.GetScreenValues()

        If CurrentProblem.ValidateEntryForCommit() Then

            If CurrentProblem.Commit() Then
                ' The ID is taken from the text box, which now matches the committed record.
                CurrentProblemCodeID = Me.txtProblemCodeID.Text

                If sender Is Me.cmdSave Then
                    ' Refreshes the screen from the committed record and re-enables New and
                    ' Delete.
                    CtlManager.SetScreenValues()
                    EnableInput()
                Else
                    Me.Close()
                End If

            Else
                ' A failed commit focuses the field named in the error, shows the message, and
                ' closes the form.
                CtlManager.FocusCtl(CurrentProblem.Err.FieldName)
                MsgBox(CurrentProblem.Err.Description & vbCrLf & vbCrLf & _
                       "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, _
                       CurrentProblem.Err.Title)
                Me.Close()
                CurrentProblemCodeID = ""
            End If

        Else
            ' A validation failure keeps the form open; a message appears only if the record
            ' reported an error.
            If CurrentProblem.HasError Then
                CtlManager.FocusCtl(CurrentProblem.Err.FieldName)
                MsgBox(CurrentProblem.Err.Description, MsgBoxStyle.Exclamation, CurrentProblem.Err.Title)
            End If
        End If

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        ' There is nothing to delete without a record.
        If CurrentProblem Is Nothing Then
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then

            If CurrentProblem.ValidateEntryForDelete() Then
                If CurrentProblem.Delete() Then
                    CurrentProblemCodeID = ""
                    Me.Close()
                Else
                    ' A failed delete that reported an error closes the form; one without an error
                    ' shows a generic message and stays open.
                    If CurrentProblem.HasError Then
                        MsgBox(CurrentProblem.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, CurrentProblem.Err.Title)
                        CurrentProblemCodeID = ""
                        Me.Close()
                    Else
                        MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                    End If
                End If

            Else
                If CurrentProblem.HasError Then
                    CtlManager.FocusCtl(CurrentProblem.Err.FieldName)
                    MsgBox(CurrentProblem.Err.Description, MsgBoxStyle.Critical, CurrentProblem.Err.Title)
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub CloseAndCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        ' Cancelling removes a record that was never committed, or rolls back pending edits on an
        ' existing one.
        If Not CurrentProblem Is Nothing Then
            If CurrentProblem.IsNewAndUncommited Then
                CurrentProblem.Delete()
            Else
                CurrentProblem.RejectChanges()
            End If
        End If

        ' Cleared so a caller reading it after close sees that no code was saved.
        CurrentProblemCodeID = ""
        Me.Close()

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Diagnosis_Codes_Setup_Screen.htm")
    End Sub

#Region "Props and Funcs"

    ''' <summary>
    ''' The record is not stored on the form; it lives in the control manager and is cast back on
    ''' each read.
    ''' </summary>
    Friend Property CurrentProblem() As mdlNNMDiagnosis
        Get
            Return CType(CtlManager.Entity, mdlNNMDiagnosis)
        End Get
        Set(ByVal value As mdlNNMDiagnosis)
            CtlManager.Entity = value
        End Set
    End Property

    ''' <summary>
    ''' Caller-visible result: the committed ID, or empty when the form was cancelled, deleted or
    ''' failed.
    ''' </summary>
    Friend Property CurrentProblemCodeID As String
        Get
            Return _CurrentProblemCodeID
        End Get
        Set(value As String)
            _CurrentProblemCodeID = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for the read-only FromComments flag exposed to callers.
    ''' </summary>
    Private mvarFromComments As Boolean
    Friend ReadOnly Property FromComments() As Boolean
        Get
            Return mvarFromComments
        End Get
    End Property
#End Region

End Class
End Namespace
