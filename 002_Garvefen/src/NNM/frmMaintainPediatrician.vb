' Lets the user view and change the pediatrician recorded on an infant's active admission. On
' load, the stored ID is shown and resolved to a display name. The ID can then be typed or picked
' from a medical staff search, and each change reruns the name lookup. Saving writes the ID into
' the admission model, then validates and commits it. Closing discards any pending model changes,
' and users at the read-only security level cannot save.
Imports ISONNet.GDI

Namespace NNM
Public Class frmMaintainPediatrician
    Inherits Garvefen.NNM.frmNNMPtBase

    Private Property WorkingDateTime As Date
    Public Sub New(Infant As NNMInfant, WorkingDateTime As Date)

        MyBase.New(Infant, "frmInfantAdmitShort")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.WorkingDateTime = WorkingDateTime
    End Sub

    Private Sub frmMaintainPediatrician_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.txtPediatricianID.Text = Me.Infant.ActiveAdmission.DoctorIDPediatrician
        ' The Validated handler is called directly because assigning Text in code does not raise
        ' Validated, so without this call the name label would stay empty until the user leaves
        ' the box.
        txtPediatricianID_Validated(Nothing, Nothing)
        If Me.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            Me.cmdSaveAndClose.Enabled = False
        End If

    End Sub

    Private Sub cmdFindPediatrician_Click(sender As Object, e As EventArgs) Handles cmdFindPediatrician.Click
        Dim fmFindID As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("D", "PEDS", True))

        If fmFindID.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtPediatricianID.Text = fmFindID.FoundUserID
            ' The handler is called again for the same reason, so the label matches the ID picked
            ' in the search dialog.
            txtPediatricianID_Validated(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtPediatricianID_Validated(sender As System.Object, e As System.EventArgs) Handles txtPediatricianID.Validated
        ' A blank or all-space ID clears the label without querying, and an ID with no matching
        ' staff row also clears it.
        If Me.txtPediatricianID.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(Me.txtPediatricianID.Text.Trim), dt, Nothing)
            If dt.Rows.Count = 0 Then
                Me.lblPediatrician.Text = ""
            Else
                Dim dr As DataRow = dt.Rows(0)
                Me.lblPediatrician.Text = "Dr. " & CC(GenericADO.DbStr(dr("FirstName")), CC(GenericADO.DbStr(dr("MiddleName")), GenericADO.DbStr(dr("LastName"))))
            End If
        Else
            Me.lblPediatrician.Text = ""
        End If
    End Sub
    Private Sub cmdSaveAndClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdSaveAndClose.Click
        ' The untrimmed text is compared with the stored ID. If nothing changed, the form closes
        ' with OK and nothing is committed.
        If Me.txtPediatricianID.Text <> Me.Infant.ActiveAdmission.DoctorIDPediatrician Then
            'Set the value on the admit short form for the VIP
            Me.Infant.ActiveAdmission.InfantAdmitModel("DoctorIDPediatrician") = Me.txtPediatricianID.Text
            If Me.Infant.ActiveAdmission.InfantAdmitModel.ValidateEntryForCommit Then
                If Me.Infant.ActiveAdmission.InfantAdmitModel.Commit Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' A failed commit still closes the form, but DialogResult is not set to OK.
                    MsgBox(Me.Infant.ActiveAdmission.InfantAdmitModel.Err.Description & vbCrLf & vbCrLf & "When you press OK you will exit from the screen.",
                                MsgBoxStyle.Exclamation, Me.Infant.ActiveAdmission.InfantAdmitModel.Err.Title)
                    Me.Close()

                End If
            Else
                ' A failed validation keeps the form open, with the edited value still in the
                ' model, and returns focus to the ID box.
                MsgBox(Me.Infant.ActiveAdmission.InfantAdmitModel.Err.Description,
                            MsgBoxStyle.Exclamation, Me.Infant.ActiveAdmission.InfantAdmitModel.Err.Title)
                Me.txtPediatricianID.Select()
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        End If
    End Sub
    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        ' This undoes a value that an earlier Save left in the model when validation failed.
        If Me.Infant.ActiveAdmission.InfantAdmitModel.HasChanges Then
            Me.Infant.ActiveAdmission.InfantAdmitModel.RejectChanges()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
