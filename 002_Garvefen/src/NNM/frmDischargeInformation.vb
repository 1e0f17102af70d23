' Edits the discharge information record of an infant's active admission: feeding, treatment plan,
' local health agency, alternate contact and adoption details. The constructor creates or
' requeries the admission's discharge model, then registers with NNMCtlManager one strategy per
' control, each tying a model field name to a control, and sets the model as the manager's Entity
' last. Load fills a default RN ID for new records and locks inputs for read-only users. Save,
' Close and Delete each commit, reject or remove the model. When the model is removed, they clear
' the admission's reference to it.
Namespace NNM
Public Class frmDischargeInformation

    Private Property CtlManager As NNMCtlManager
    Private Property AdmissionData As AdmissionData
    ''' <summary>
    ''' Taken from AdmissionData after the create or requery step, and shared by every handler
    ''' below.
    ''' </summary>
    Private Property DischargeInfoModel As AdmissionData.mdlDischargeInformation
    ''' <summary>
    ''' Passed unchanged to the referral, medication and pediatrician dialogs so they work against
    ''' the same date.
    ''' </summary>
    Private Property FormWorkingDateTime As Date

#Region "Form Setup and Tear Down"


    Public Sub New(ByVal PassedInfant As NNMInfant, ByVal workingDateTime As Date)
        MyBase.New(PassedInfant, "frmDischargeInformation1")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        FormWorkingDateTime = workingDateTime
        ' Add any initialization after the InitializeComponent() call.
        If Not PassedInfant.ActiveAdmission Is Nothing Then
            AdmissionData = Infant.ActiveAdmission
        Else
            MsgBox("This form cannot be called when there is no active admission.")
        End If

        ' bring up the discharge information model
        If AdmissionData.DischargeInformationModel Is Nothing Then
            AdmissionData.DischargeInfoCreate()
        Else
            AdmissionData.DischargeInfoRequery()
        End If
        DischargeInfoModel = AdmissionData.DischargeInformationModel

        ' Now define the controls and map them to the properties                
        CtlManager = New NNMCtlManager(Me)

        With CtlManager
            .AddCtlStrategy(New CtlStrategyTextBox("NurseIDforRNcontact", txtRNID))
            .AddCtlStrategy(New CtlStrategyDate("EstimatedDischargeDate", txtEstDischargeDate))

            .AddCtlStrategy(New CtlStrategyCheckBox("BreastFeed", chkBreastFeed))
            .AddCtlStrategy(New CtlStrategyCheckBox("BottleFeed", chkBottleFeed))
            .AddCtlStrategy(New CtlStrategyCheckBox("TubeFeed", chkTubeFeed))
            .AddCtlStrategy(New CtlStrategyTextBox("DischargeFormula", txtFormula))
            .AddCtlStrategy(New CtlStrategyTextBox("FormulaFrequency", txtFrequency))
            .AddCtlStrategy(New CtlStrategyNumericTextBox("FormulaAmount", txtAmount))
            .AddCtlStrategy(New CtlStrategyTextBox("TreatmentPlan", txtTreatmentPlan))

            .AddCtlStrategy(New CtlStrategyCheckBox("FamilyInformedOfLHN", chkFamilyInformed))
            'Here we need to deal with the combo box issue.  We have to pick the value in the combo box
            'from the current value which is stored in the table and may or may not be marked as active.
            Dim strSQL As String = ""
            ' A new record lists only active health department agencies. A saved record also pulls
            ' in its stored LHNAgencyID row by ID, so an agency since marked inactive still
            ' appears and the saved value can be shown.
            If DischargeInfoModel.IsNewAndUncommited Then
                strSQL = "Select * from OtherAgencies where HeathDeptAgency = 1 and Active = 1 order by Name"
            Else
                strSQL = "Select * from OtherAgencies where (HeathDeptAgency = 1 and Active = 1) " _
                        & " or OtherAgencyID = " & GenericADO.SQLStr(DischargeInfoModel("LHNAgencyID")) _
                        & " order by Name"
            End If
            ' The strategy is registered before the combo is filled from strSQL, with Name shown
            ' and OtherAgencyID as the value.
            .AddCtlStrategy(New CtlStrategyComboBox("LHNAgencyID", cmbLHNAgency))
            FillComboBoxSQL(cmbLHNAgency, strSQL, "Name", "OtherAgencyID")


            .AddCtlStrategy(New CtlStrategyTextBox("AltContactName", txtName))
            .AddCtlStrategy(New CtlStrategyTextBox("TreatmentPlan", txtTreatmentPlan))

            .AddCtlStrategy(New CtlStrategyComboBox("AltContactRelationshipID", cmbRelationship, "OtherIndividuals", "Description", "OtherIndividualID"))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactAddr1", txtAddressLine1))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactAddr2", txtAddressLine2))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactCity", txtCity))
            .AddCtlStrategy(New CtlStrategyComboBox("AltContactState", cmbState, "States", "StateName", "StateId"))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactZip5", txtZip5))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactZip4", txtZip4))
            .AddCtlStrategy(New CtlStrategyTextBox("AltContactPhone", txtPhone))
            .AddCtlStrategy(New CtlStrategyCheckBox("PlacedForAdoption", chkPlaceForAdoption))
            ' The three radio buttons share the AdoptionType field, each mapped to its own value;
            ' rbNA maps to DBNull.Value, so a null field corresponds to the N/A choice.
            .AddCtlStrategy(New CtlStrategyRadioButton("AdoptionType", rbOpen, "open", False))
            .AddCtlStrategy(New CtlStrategyRadioButton("AdoptionType", rbclosed, "closed", False))
            .AddCtlStrategy(New CtlStrategyRadioButton("AdoptionType", rbNA, DBNull.Value, False))
            .AddCtlStrategy(New CtlStrategyCheckBox("AdoptionInfoPublishPermitted", chkPermissionReceived))

            .AddCtlStrategy(New CtlStrategyTextBox("AdoptiveMotherName", txtAdoptiveMotherName))
            .AddCtlStrategy(New CtlStrategyTextBox("AdoptiveMotherPhone", txtAdoptiveMotherPhone))

            .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))

            ' Entity is assigned only after every strategy has been registered.
            .Entity = DischargeInfoModel
        End With

    End Sub

#End Region


    Private Sub frmDischargeInformation_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Only a new, uncommitted record gets the configured default RN ID, and only when that
        ' setting is non-blank after trimming; an existing record keeps its stored ID.
        If DischargeInfoModel.IsNewAndUncommited Then
            If Trim(NNMConfig.NNMConfigItem("DefaultDischargeRNID")) <> "" Then
                txtRNID.Value = Trim(NNMConfig.NNMConfigItem("DefaultDischargeRNID"))
            End If
            ' A new record has nothing stored yet to delete.
            cmdDelete.Enabled = False
        End If

        ' Called directly with Nothing arguments, which the handler never reads, so lblRN shows
        ' the name for whatever ID was loaded or defaulted.
        txtRNID_Validated(Nothing, Nothing)

        ' Read-only users can view but not save, delete or edit; this runs after the new-record
        ' step, so it also overrides anything enabled there.
        If MyBase.SecurityLevel = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
            cmdDelete.Enabled = False
            cmdSaveAndClose.Enabled = False
            CtlManager.DisableInputs()
        End If
    End Sub

#Region "RN ID Code"

    Private Sub txtRNID_Validated(sender As Object, e As EventArgs) Handles txtRNID.Validated
        ' A blank or whitespace-only ID skips the lookup and just clears the name label.
        If txtRNID.Text.Trim.Length > 0 Then
            Dim dt As DataTable = Nothing
            Dim dr As DataRow
            ' The trimmed ID goes through GenericADO.SQLStr before being joined into the
            ' MedicalStaff query.
            ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName from MedicalStaff where MedicalStaffID = " & GenericADO.SQLStr(txtRNID.Text.Trim), dt)
            ' An ID with no matching staff row leaves the label empty rather than showing an
            ' error.
            If dt.Rows.Count = 0 Then
                lblRN.Text = ""
            Else
                dr = dt.Rows(0)
                ' Each name part is passed through GenericADO.DbStr, then the parts are combined
                ' by nested CC calls in first, middle, last order.
                lblRN.Text = CC(GenericADO.DbStr(dr.Item("FirstName")), CC(GenericADO.DbStr(dr.Item("MiddleName")), (GenericADO.DbStr(dr.Item("LastName")))))
            End If
        Else
            lblRN.Text = ""
        End If
    End Sub

    Private Sub cmdFindRN_Click(sender As System.Object, e As System.EventArgs) Handles cmdFindRN.Click
        Dim frm As New frmNNMMedStaffFindID(UserID, "N")
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Setting Text in code does not raise Validated, so the handler is called explicitly
            ' to refresh the name label.
            txtRNID.Text = frm.FoundUserID
            txtRNID_Validated(Nothing, Nothing)
        End If
        ' Focus returns to the RN ID control whether the search dialog was confirmed or cancelled.
        CtlManager.FocusCtl("NurseIDforRNcontact")
    End Sub

#End Region


    Private Sub cmdSaveAndClose_Click(sender As Object, e As System.EventArgs) Handles cmdSaveAndClose.Click
        CtlManager.GetScreenValues()

        ' AndAlso means Commit runs only when ValidateEntryForCommit succeeds; either failing
        ' leads to the error message below.
        If DischargeInfoModel.ValidateEntryForCommit() AndAlso DischargeInfoModel.Commit Then
            Close()
        Else
            MsgBox(DischargeInfoModel.Err.Description, MsgBoxStyle.Critical, DischargeInfoModel.Err.Title)
            ' On a concurrency problem the form closes after the message; otherwise focus moves to
            ' the control mapped to the field named in the error.
            If DischargeInfoModel.Err.ConcurrencyProblem Then
                Close()
            Else
                CtlManager.FocusCtl(DischargeInfoModel.Err.FieldName)
            End If
        End If
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        'Delete the whole entry in the model if it is uncommited
        If DischargeInfoModel.IsNewAndUncommited Then
            DischargeInfoModel.Delete()
            AdmissionData.DischargeInformationModel = Nothing
            Close()
            Exit Sub
        End If

        ' Throw away any changes made since the last commit.
        ' This is checking only to see if the main entity has changed. (Not the related child entities)
        If DischargeInfoModel.HasChanges Then
            DischargeInfoModel.RejectChanges()
        End If
        Close()
    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        NNMMisc.ShowNNMHelp(Me, "Other_Discharge_Information_Screen.htm")
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        If MsgBox("Are you sure you want to delete this discharge information?", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
            ' Delete is attempted only after the user confirms and ValidateEntryForDelete passes;
            ' a validation error focuses its field and shows its message.
            If DischargeInfoModel.ValidateEntryForDelete Then
                If DischargeInfoModel.Delete Then
                    ' Clearing the reference stops the admission from holding a deleted model, so
                    ' a later open creates a new one.
                    AdmissionData.DischargeInformationModel = Nothing
                    Me.Close()
                ElseIf DischargeInfoModel.HasError Then
                    MsgBox(DischargeInfoModel.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, DischargeInfoModel.Err.Title)
                    Me.Close()
                Else
                    MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                End If
            Else
                If DischargeInfoModel.HasError Then
                    CtlManager.FocusCtl(DischargeInfoModel.Err.FieldName)
                    MsgBox(DischargeInfoModel.Err.Description, MsgBoxStyle.Critical, DischargeInfoModel.Err.Title)
                End If
            End If
        End If

    End Sub

    Private Sub cmdReferrals_Click(sender As System.Object, e As System.EventArgs) Handles cmdReferrals.Click
        ' Each related dialog is modal and receives the same infant and working date as this form.
        Dim frm As New frmInfantReferrals(Infant, FormWorkingDateTime)
        frm.ShowDialog()
    End Sub

    Private Sub cmdMedications_Click(sender As System.Object, e As System.EventArgs) Handles cmdMedications.Click

        Dim frm As New NNM.frmNNMInfantMedications(Infant, FormWorkingDateTime)
        frm.ShowDialog()
    End Sub


    Private Sub cmdPediatrician_Click(sender As System.Object, e As System.EventArgs) Handles cmdPediatrician.Click
        Dim frm As New NNM.frmMaintainPediatrician(Infant, FormWorkingDateTime)
        frm.ShowDialog()

    End Sub
End Class
End Namespace
