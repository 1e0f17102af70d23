' A Windows form for viewing, adding, editing and deleting a single long-term provider record. The
' constructors either load an existing record by ID or create a new one, then register one control
' strategy per entity field with an NNMCtlManager. That manager holds the entity, copying screen
' values into it with GetScreenValues and writing them back with SetScreenValues. On Shown, inputs
' are enabled only when the form is not forced read-only and the user has full access. Save,
' delete and close act on the held entity, then set CurrentLongTermProviderID to the saved ID
' text, or to empty when the record is deleted, the form is cancelled or a commit fails.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Math


Namespace NNM
Public Class frmLongTermProviders
    Inherits Garvefen.NNM.frmNNMCfgBase

    ''' <summary>
    ''' The current entity lives only in this manager, so the manager must exist before
    ''' CurrentLongTermProvider is read or set.
    ''' </summary>
    Private Property CtlManager As NNMCtlManager
    ''' <summary>
    ''' When True, the Shown handler disables input whatever the user's security level.
    ''' </summary>
    Private Property ForceReadOnly As Boolean
    ''' <summary>
    ''' Set from the ID text box after a successful commit, and cleared to an empty string on
    ''' delete, cancel or a failed commit.
    ''' </summary>
    Friend Property CurrentLongTermProviderID As String

    ''' <summary>
    ''' Has no backing field of its own; both the getter and the setter go through
    ''' CtlManager.Entity.
    ''' </summary>
    Friend Property CurrentLongTermProvider As mdlLongTermProvider
        Get
            Return CType(Me.CtlManager.Entity, mdlLongTermProvider)
        End Get
        Set(value As mdlLongTermProvider)
            Me.CtlManager.Entity = value
        End Set
    End Property

    Dim mvarFromComments As Boolean

    Friend ReadOnly Property FromComments() As Boolean
        Get
            Return mvarFromComments
        End Get
    End Property

    ''' <summary>
    ''' Loads the existing record by its ID, then passes it to the main constructor.
    ''' </summary>
    Sub New(LongTermProviderID As String, ForceReadOnly As Boolean)
        MyClass.New(mdlLongTermProvider.GetLongTermProvider(LongTermProviderID), ForceReadOnly)
    End Sub

    ''' <summary>
    ''' Starts from a freshly created, uncommitted record.
    ''' </summary>
    Sub New(ForceReadOnly As Boolean)
        MyClass.New(mdlLongTermProvider.CreateLongTermProvider, ForceReadOnly)
    End Sub

    ''' <summary>
    ''' The order of steps matters: the controls exist only after InitializeComponent, the
    ''' strategies need those controls, and the entity is assigned last because its setter goes
    ''' through CtlManager.
    ''' </summary>
    Sub New(LongTermProvider As mdlLongTermProvider, ForceReadOnly As Boolean)

        MyBase.New("frmLongTermProviders")
        ' This call is required by the designer.
        InitializeComponent()

        Me.CtlManager = New NNMCtlManager(Me)
        Me.ForceReadOnly = ForceReadOnly

        With Me.CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("LongTermProviderID", txtLongTermProviderID))
            .AddCtlStrategy(New CtlStrategyTextBox("Name", txtName))
            .AddCtlStrategy(New CtlStrategyTextBox("RegionServed", txtRegionServed))
            .AddCtlStrategy(New CtlStrategyCheckBox("Active", chkActive))
            .AddCtlStrategy(New CtlStrategyTextBox("ContactName", txtContactName))
            .AddCtlStrategy(New CtlStrategyTextBox("VermontOxCode", txtVermontOxCode))
            .AddCtlStrategy(New CtlStrategyComboBox("SupportServiceID", cmbReferredFor, "SupportServices", "Name", "SupportServiceID"))
            .AddCtlStrategy(New CtlStrategyTextBox("AddressLine1", txtAddressLine1))
            .AddCtlStrategy(New CtlStrategyTextBox("AddressLine2", txtAddressLine2))
            .AddCtlStrategy(New CtlStrategyTextBox("City", txtCity))
            .AddCtlStrategy(New CtlStrategyComboBox("CountyCode", cmbCounty, "CountyCodes", "CountyName", "CountyID"))
            .AddCtlStrategy(New CtlStrategyComboBox("StateCode", cmbState, "States", "StateName", "StateID"))
            .AddCtlStrategy(New CtlStrategyTextBox("Zip5", txtZip5))
            .AddCtlStrategy(New CtlStrategyTextBox("Zip4", txtZip4))
            .AddCtlStrategy(New CtlStrategyTextBox("WebSite", txtWebSite))
            .AddCtlStrategy(New CtlStrategyTextBox("Phone", txtPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("Email", txtEmail))
            .AddCtlStrategy(New CtlStrategyTextBox("Fax", txtFax))
            .AddCtlStrategy(New CtlStrategyTextBox("DirectionsTo", txtDirectionsTo))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            ' The ID is marked edit-locked with the manager, a new record takes focus in the ID
            ' box, and an existing record takes focus in Name.
            .AddEditLockedField("LongTermProviderID")
            .AddCtlInFocusOnNew(txtLongTermProviderID)
            .AddCtlInFocusOnEdit(txtName)
        End With

        CurrentLongTermProvider = LongTermProvider

    End Sub

    Private Sub frmLongTermProvider_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' If ForceReadOnly is set, input is disabled; otherwise full access enables it and any other
    ''' security level disables it.
    ''' </summary>
    Private Sub frmLongTermProvider_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Not ForceReadOnly Then
            If SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
                Call EnableInput()
            Else
                Call DisableInput()
            End If
        Else
            Call DisableInput()
        End If
    End Sub

    ''' <summary>
    ''' Turns off all four action buttons as well as the field inputs; Close and Help are left
    ''' alone.
    ''' </summary>
    Protected Sub DisableInput()
        Me.CtlManager.DisableInputs()
        Me.cmdNew.Enabled = False
        Me.cmdDelete.Enabled = False
        Me.cmdSave.Enabled = False
        Me.cmdSaveAndClose.Enabled = False
    End Sub

    ''' <summary>
    ''' New and Delete stay disabled while the record is new and uncommitted, and become available
    ''' once Save commits it and calls this again.
    ''' </summary>
    Protected Overridable Sub EnableInput()
        Me.CtlManager.EnableInputs()
        Me.cmdNew.Enabled = Not Me.CurrentLongTermProvider.IsNewAndUncommited
        Me.cmdDelete.Enabled = Not Me.CurrentLongTermProvider.IsNewAndUncommited
        Me.cmdSave.Enabled = True
        Me.cmdSaveAndClose.Enabled = True
    End Sub

    ''' <summary>
    ''' Swaps in a fresh record and recomputes the buttons, so New and Delete are disabled until it
    ''' is saved.
    ''' </summary>
    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Me.CurrentLongTermProvider = mdlLongTermProvider.CreateLongTermProvider
        Call Me.EnableInput()
    End Sub

    ''' <summary>
    ''' Both save buttons share this handler, and the sender decides whether the form stays open.
    ''' Screen values are copied into the entity before validation, so validation sees what the user
    ''' typed.
    ''' </summary>
    Protected Overridable Sub Save_Click(sender As Object, e As EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click

        Me.CtlManager.GetScreenValues()
        If CurrentLongTermProvider.ValidateEntryForCommit() Then
            If CurrentLongTermProvider.Commit() Then
                ' The ID is taken from the text box rather than from the entity.
                Me.CurrentLongTermProviderID = Me.txtLongTermProviderID.Text

                If sender Is cmdSave Then
                    ' Redisplays the committed values and refreshes the buttons.
                    Me.CtlManager.SetScreenValues()
                    Me.EnableInput()
                Else
                    Me.Close()
                End If
            Else
                ' A failed commit focuses the field that has the error, warns the user and closes
                ' the form with the ID cleared.
                Me.CtlManager.FocusCtl(CurrentLongTermProvider.Err.FieldName)
                modMsgBox.MsgBox(CurrentLongTermProvider.Err.Description + vbCrLf + vbCrLf + "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, CurrentLongTermProvider.Err.Title)
                Me.Close()
                Me.CurrentLongTermProviderID = ""
            End If
        Else
            ' Failed validation keeps the form open; a message appears only when the entity
            ' reports an error.
            If CurrentLongTermProvider.HasError Then
                Me.CtlManager.FocusCtl(CurrentLongTermProvider.Err.FieldName)
                modMsgBox.MsgBox(CurrentLongTermProvider.Err.Description, MsgBoxStyle.Exclamation, CurrentLongTermProvider.Err.Title)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs only after a Yes answer. A failed delete that reports an error closes the form, but one
    ''' with no error shows a generic message and leaves the form open.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If Not CurrentLongTermProvider Is Nothing Then
            If modMsgBox.MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
                If CurrentLongTermProvider.ValidateEntryForDelete Then
                    If CurrentLongTermProvider.Delete() Then
                        Me.CurrentLongTermProviderID = ""
                        Me.Close()
                    Else
                        If CurrentLongTermProvider.HasError Then
                            modMsgBox.MsgBox(CurrentLongTermProvider.Err.Description + "   " + "When you press OK you will exit from the screen.", MsgBoxStyle.Critical, CurrentLongTermProvider.Err.Title)
                            Me.CurrentLongTermProviderID = ""
                            Me.Close()
                        Else
                            modMsgBox.MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                        End If
                    End If
                Else
                    ' Failed delete validation keeps the form open and points at the field that
                    ' has the error.
                    If CurrentLongTermProvider.HasError Then
                        Me.CtlManager.FocusCtl(CurrentLongTermProvider.Err.FieldName)
                        modMsgBox.MsgBox(CurrentLongTermProvider.Err.Description, MsgBoxStyle.Critical, CurrentLongTermProvider.Err.Title)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Discards the edit: a new, uncommitted record is deleted, and an existing one has its changes
    ''' rejected.
    ''' </summary>
    Protected Overridable Sub CloseAndCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If Not Me.CurrentLongTermProvider Is Nothing Then
            If Me.CurrentLongTermProvider.IsNewAndUncommited Then
                Me.CurrentLongTermProvider.Delete()
            Else
                Me.CurrentLongTermProvider.RejectChanges()
            End If
        End If

        Me.CurrentLongTermProviderID = ""
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the named help page for this screen.
        NNMMisc.ShowNNMHelp(Me, "Referral_Organizations_Setup_Screen.htm")
    End Sub

End Class
End Namespace
