' Provides an entry form for viewing, adding, editing or deleting one infant immunization record
' held in an mdlImmunization model. The constructor binds each model field to a screen control
' through strategy objects registered with an NNMCtlManager. Save and delete handlers then move
' values between screen and model through that manager. The model validates, commits or deletes
' the record, and its Err details drive the messages shown to the user. On load, the user's
' security level decides which buttons and inputs are enabled.
Namespace NNM
Public Class frmImmunizations2Entry
    Inherits frmNNMPtBase

    ''' <summary>
    ''' Shadows hides the base form's member of the same name, so code in this class always works
    ''' with the typed immunization model.
    ''' </summary>
    Private Shadows Property mdlInfantImmunization As mdlImmunization
    Private Property CtlManager As NNMCtlManager

    Public Sub New(ByVal mdl As mdlImmunization)
        ' The base form receives the model's infant and the "frmImmunizations" key, which it uses
        ' for its own setup.
        MyBase.New(mdl.Infant, "frmImmunizations")
        ' This call is required by the designer.
        InitializeComponent()
        Me.mdlInfantImmunization = mdl
        CtlManager = New NNMCtlManager(Me)
        With CtlManager
            ' Each strategy pairs a model field name with a control, so CtlManager can copy values
            ' in both directions and focus a control by field name.
            .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDataDate))

            .AddCtlStrategy(New CtlStrategyTime("DataTime", tmDataTime))


            .AddCtlStrategy(New CtlStrategyComboBox("ImmunizationCodeID", cmbImmtype, "ImmunizationCodes", "Description", "ImmunizationCodeID"))

            .AddCtlStrategy(New CtlStrategyNumericTextBox("Amount", txtAmount))

            .AddCtlStrategy(New CtlStrategyComboBox("Units", cmbUOM, "MedicationUnitofMeasure", "Description", "MedicationUnitCode"))

            .AddCtlStrategy(New CtlStrategyTextBox("ManufacturerName", txtMfgName))
            .AddCtlStrategy(New CtlStrategyTextBox("ManufacturerCode", txtMfgCode))

            .AddCtlStrategy(New CtlStrategyTextBox("LotNumber", txtLotNumber))
            .AddCtlStrategy(New CtlStrategyTextBox("CVXCode", txtCVXCode))

            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            ' Date, time and immunization type are registered as edit-locked, separate from the
            ' other fields.
            .AddEditLockedField("DataDate")
            .AddEditLockedField("DataTime")
            .AddEditLockedField("ImmunizationCodeID")

            ' Entity is assigned only after every strategy and locked field has been registered,
            ' so the manager has the full mapping when it receives the model.
            .Entity = mdlInfantImmunization
        End With
    End Sub

    Private Sub cmdHelp_Click()
        ShowNNMHelp(Me, "Immunization_Detail_Screen.htm")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' A record that was never committed is removed entirely; an existing record only has its
        ' pending edits rolled back.
        If mdlInfantImmunization.IsNewAndUncommited Then
            mdlInfantImmunization.Delete()
        Else
            mdlInfantImmunization.RejectChanges()
        End If
        Me.Close()
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Immunizations.htm")
    End Sub

    ''' <summary>
    ''' One handler serves both Save and Save and Close; the sender decides whether the form stays
    ''' open.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click, cmdSaveAndClose.Click

        ' Screen values are copied into the model first, because validation and commit only see
        ' what the model holds.
        CtlManager.GetScreenValues()


        If mdlInfantImmunization.ValidateEntryForCommit Then
            If mdlInfantImmunization.Commit Then
                If sender Is cmdSaveAndClose Then
                    Me.Close()
                Else
                    ' After a plain Save the form stays open, so it reloads the committed values
                    ' and enables Delete, since the record now exists.
                    CtlManager.SetScreenValues()
                    CtlManager.EnableInputs()
                    cmdDelete.Enabled = True
                End If
            ElseIf mdlInfantImmunization.HasError Then
                modMsgBox.MsgBox(mdlInfantImmunization.Err.Description & vbCrLf & vbCrLf & "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, mdlInfantImmunization.Err.Title)
                ' A commit failure closes the form after the message, while a validation failure
                ' below keeps it open for correction.
                Me.Close()
            Else
                Throw New Exception("There was a problem committing the entry but no error was returned by the model.")
            End If
        ElseIf mdlInfantImmunization.HasError Then
            ' Err.FieldName names the failing field, and CtlManager moves focus to its bound
            ' control before the message appears.
            CtlManager.FocusCtl(mdlInfantImmunization.Err.FieldName)
            modMsgBox.MsgBox(mdlInfantImmunization.Err.Description, MsgBoxStyle.Exclamation, mdlInfantImmunization.Err.Title)
        Else
            Throw New Exception("There was a problem in validating the commit of an entry but no error was returned by the model.")
        End If
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Nothing is validated or deleted unless the user answers Yes.
        If modMsgBox.MsgBox("Are you sure you want to delete this immunization?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
            If mdlInfantImmunization.ValidateEntryForDelete Then
                If mdlInfantImmunization.Delete Then
                    Me.Close()
                ElseIf mdlInfantImmunization.HasError Then
                    modMsgBox.MsgBox(mdlInfantImmunization.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, mdlInfantImmunization.Err.Title)
                    Me.Close()
                Else
                    Throw New Exception("There was a problem deleting the entry but no error was returned by the model.")
                End If
            ElseIf mdlInfantImmunization.HasError Then
                CtlManager.FocusCtl(mdlInfantImmunization.Err.FieldName)
                modMsgBox.MsgBox(mdlInfantImmunization.Err.Description, MsgBoxStyle.Critical, mdlInfantImmunization.Err.Title)
            Else
                Throw New Exception("There was a problem in validating the deletion of an entry but no error was returned by the model.")
            End If
        End If
    End Sub

    Private Sub frmImmunizations2Entry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The security check is skipped in the designer.
        If Not Me.DesignMode Then
            Select Case Me.SecurityLevel
                Case UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel
                    Me.Close()

                Case UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                    Me.cmdDelete.Enabled = False
                    Me.cmdSave.Enabled = False
                    Me.cmdSaveAndClose.Enabled = False
                    Me.cmdCancel.Enabled = True
                    Me.CtlManager.DisableInputs()

                Case UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                    ' Delete is enabled only for a record that has already been committed.
                    Me.cmdDelete.Enabled = Not (mdlInfantImmunization.IsNewAndUncommited)
                    Me.cmdSave.Enabled = True
                    Me.cmdSaveAndClose.Enabled = True
                    Me.cmdCancel.Enabled = True
                    Me.CtlManager.EnableInputs()

                Case Else
                    Throw New Exception("Invalid security level: " & Me.SecurityLevel.ToString)
            End Select
        End If
    End Sub

End Class
End Namespace
