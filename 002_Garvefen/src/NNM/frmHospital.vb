' Provides a form for viewing, creating, editing and deleting a single hospital record. Each
' constructor ends in the one that takes a hospital. That constructor registers one control
' strategy per entity field with an NNMCtlManager, which holds the hospital as its Entity and
' moves values between that entity and the controls. When the form is shown, the user's security
' level decides whether input is enabled. Save copies screen values into the entity, validates and
' commits it. Delete and Close either remove the record or undo its changes, and each of these
' paths sets or clears CurrentHospitalID.
Namespace NNM
Partial Public Class frmHospital
    Private mvarFromComments As Boolean
    Private Property CtlManager As NNMCtlManager
    Friend Property CurrentHospitalID As String

    ''' <summary>
    ''' No hospital is stored here; the value lives in CtlManager.Entity, so CtlManager must exist
    ''' before this property is read or set.
    ''' </summary>
    Friend Property CurrentHospital As mdlHospital
        Set(ByVal value As mdlHospital)
            CtlManager.Entity = value
        End Set

        Get
            Return CType(CtlManager.Entity, mdlHospital)
        End Get
    End Property

    Friend ReadOnly Property FromComments() As Boolean
        Get
            Return mvarFromComments
        End Get
    End Property

    ''' <summary>
    ''' Loads an existing hospital by ID, then runs the main constructor's control setup.
    ''' </summary>
    Public Sub New(ByVal HospitalID As String)
        Me.New(mdlHospital.GetHospital(HospitalID))
    End Sub


    ''' <summary>
    ''' Starts the form on a freshly created hospital, which stays new and uncommitted until its
    ''' first successful Commit.
    ''' </summary>
    Public Sub New()
        Me.New(mdlHospital.CreateHospital)
    End Sub

    Public Sub New(ByVal Hospital As mdlHospital)
        MyBase.New("frmHospital")
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' CtlManager is created before the strategies are added and before CurrentHospital is
        ' assigned at the end, because that property forwards to CtlManager.Entity.
        CtlManager = New NNMCtlManager(Me)
        With CtlManager
            ' Each strategy pairs an entity field name with a control, so the name strings must
            ' match the hospital's field names exactly as spelled here, including
            ' "NursuryContact".
            .AddCtlStrategy(New CtlStrategyTextBox("HospitalID", txtHospitalD))
            .AddCtlStrategy(New CtlStrategyTextBox("StateHospitalCode", txtStateHospitalCode))
            .AddCtlStrategy(New CtlStrategyTextBox("Name", txtName))
            .AddCtlStrategy(New CtlStrategyTextBox("RegionServed", txtRegionServed))
            .AddCtlStrategy(New CtlStrategyCheckBox("Active", chkActive))
            .AddCtlStrategy(New CtlStrategyCheckBox("OurGroup", chkInOurGroup))
            .AddCtlStrategy(New CtlStrategyTextBox("VermontOxCode", txtVermontOxCode))
            .AddCtlStrategy(New CtlStrategyTextBox("AddressLine1", txtAddressLine1))
            .AddCtlStrategy(New CtlStrategyTextBox("AddressLine2", txtAddressLine2))
            .AddCtlStrategy(New CtlStrategyTextBox("City", txtCity))
            .AddCtlStrategy(New CtlStrategyComboBox("StateCode", cmbState, "States", "StateName", "StateID"))
            .AddCtlStrategy(New CtlStrategyTextBox("Zip5", txtZip5))
            .AddCtlStrategy(New CtlStrategyTextBox("Zip4", txtZip4))
            .AddCtlStrategy(New CtlStrategyTextBox("WebSite", txtWebSite))
            .AddCtlStrategy(New CtlStrategyTextBox("Fax", txtFax))
            .AddCtlStrategy(New CtlStrategyTextBox("ContactName", txtMainContact))
            .AddCtlStrategy(New CtlStrategyTextBox("Phone", txtMainPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("PerinatologyContact", txtPerinatologyContact))
            .AddCtlStrategy(New CtlStrategyTextBox("PerinatologyDeptPhone", txtPerinatologyPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("NeonatologyContact", txtNICUContact))
            .AddCtlStrategy(New CtlStrategyTextBox("NICUDeptPhone", txtNICUPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("PostPartumContact", txtPostPartumContact))
            .AddCtlStrategy(New CtlStrategyTextBox("PostPartumDeptPhone", txtPostPartumPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("NursuryContact", txtNurseryContact))
            .AddCtlStrategy(New CtlStrategyTextBox("NursuryDeptPhone", txtNurseryPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("LDContact", txtLDContact))
            .AddCtlStrategy(New CtlStrategyTextBox("LDDeptPhone", txtLDPhone))
            .AddCtlStrategy(New CtlStrategyTextBox("DirectionsTo", txtDirectionsTo))
            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            ' HospitalID is registered as edit-locked. The first focused control is the ID box for
            ' a new hospital and the name box for an existing one.
            .AddEditLockedField("HospitalID")
            .AddCtlInFocusOnNew(txtHospitalD)
            .AddCtlInFocusOnEdit(txtName)
        End With
        CurrentHospital = Hospital
    End Sub

    Private Sub frmHospital_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmHospital_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Only FullAccessLevel gets editable input. Every other level leaves the form read-only.
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            'Put the form in edit mode
            EnableInput()
        Else
            DisableInput()
        End If
    End Sub

    ''' <summary>
    ''' Besides the field inputs, this turns off New, Delete, Save and Save and Close, leaving only
    ''' Close and Help active.
    ''' </summary>
    Protected Sub DisableInput()
        CtlManager.DisableInputs()
        cmdNew.Enabled = False
        cmdDelete.Enabled = False
        cmdSave.Enabled = False
        cmdSaveAndClose.Enabled = False
    End Sub

    Protected Overridable Sub EnableInput()

        CtlManager.EnableInputs()
        ' New and Delete stay disabled while the hospital is new and uncommitted. Save calls this
        ' again after a successful commit, which turns both buttons back on.
        cmdNew.Enabled = Not CurrentHospital.IsNewAndUncommited
        cmdDelete.Enabled = Not CurrentHospital.IsNewAndUncommited
        cmdSave.Enabled = True
        cmdSaveAndClose.Enabled = True
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' Swaps in a brand-new hospital, so EnableInput then disables New and Delete until it is
        ' saved.
        CurrentHospital = mdlHospital.CreateHospital
        EnableInput()
    End Sub

    ''' <summary>
    ''' One handler serves both Save buttons, and the sender tells them apart after a successful
    ''' commit.
    ''' </summary>
    Protected Overridable Sub Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click
        ' Screen values are copied into the entity first, so validation and commit see the user's
        ' edits.
        CtlManager.GetScreenValues()


        If CurrentHospital.ValidateEntryForCommit Then
            ' validation was successful
            If CurrentHospital.Commit Then
                ' commit was successful
                'The hospital ID may have changed, so set the current hospital ID
                CurrentHospitalID = txtHospitalD.Text
                ' Plain Save keeps the form open. It reloads the controls from the committed
                ' entity and refreshes the button states.
                If sender Is cmdSave Then
                    'user pressed  save - do not exit
                    CtlManager.SetScreenValues()
                    EnableInput()
                Else
                    'user pressed save and close - close the screen 
                    Me.Close()
                End If
            Else
                'SomethingsWrong
                CtlManager.FocusCtl(CurrentHospital.Err.FieldName)
                ' A failed commit focuses the control for the field named in the error and shows
                ' the message. It then closes the form with CurrentHospitalID cleared.
                MsgBox(CurrentHospital.Err.Description & vbNewLine & vbNewLine & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, CurrentHospital.Err.Title)
                Me.Close()
                CurrentHospitalID = ""
            End If
        Else
            ' When validation fails without an error object, no message appears and the form stays
            ' open with the user's edits.
            If CurrentHospital.HasError Then
                CtlManager.FocusCtl(CurrentHospital.Err.FieldName)
                MsgBox(CurrentHospital.Err.Description, MsgBoxStyle.Exclamation, CurrentHospital.Err.Title)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deleting requires a loaded hospital and a Yes answer. The entity must then pass
    ''' ValidateEntryForDelete before Delete is attempted.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        'confirm
        If CurrentHospital IsNot Nothing AndAlso MsgBox("Are you sure you want to delete this entry?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
            'user answered yes
            'Make sure the hospital is valid for delete
            If CurrentHospital.ValidateEntryForDelete Then
                'Hospital is valid for Delete
                'Now do the actual delete
                If CurrentHospital.Delete Then
                    ' delete was successful.  Make the current hospitalID empty and close the screen
                    CurrentHospitalID = ""
                    Me.Close()
                Else
                    ' A failed delete with no error object shows a generic message and leaves the
                    ' form open. A failed delete with an error shows that error and closes the
                    ' form.
                    If Not CurrentHospital.HasError Then
                        ' delete was not successful but there was no SQL error object either (shouldn't happen)
                        MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                    Else
                        'there was an error deleting the record - list it
                        MsgBox(CurrentHospital.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, CurrentHospital.Err.Title)
                        CurrentHospitalID = ""
                        Me.Close()
                    End If
                End If
            Else 'validate
                'Hospital is not Valid for Deletion
                If CurrentHospital.HasError Then
                    ' A hospital that fails delete validation keeps the form open, with focus on
                    ' the control for the field named in the error.
                    CtlManager.FocusCtl(CurrentHospital.Err.FieldName)
                    MsgBox(CurrentHospital.Err.Description, MsgBoxStyle.Critical, CurrentHospital.Err.Title)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closing undoes unsaved work. A never-committed hospital is deleted, and an existing one has
    ''' its changes rejected.
    ''' </summary>
    Protected Overridable Sub CloseAndCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If (CurrentHospital IsNot Nothing) Then
            If CurrentHospital.IsNewAndUncommited Then
                'Not yet saved.  Undo all changes by deleting the hospital (Which is not committed)
                CurrentHospital.Delete()
            Else
                'Not a new hospital.  Undo all changes by rejecting 
                CurrentHospital.RejectChanges()
            End If
        End If
        ' The ID is cleared on every close through this button, so even after an earlier
        ' successful Save a caller reading CurrentHospitalID afterwards gets an empty string.
        CurrentHospitalID = ""
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' Opens the help topic for this screen, with the form passed as the owner.
        ShowNNMHelp(Me, "Hospitals_Setup_Screen.htm")
    End Sub

End Class
End Namespace
