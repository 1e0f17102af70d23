' Shows and edits one medication allergy entry for an infant, with the entry object as the state
' shared by every method. The constructor hands the entry's infant to the base form. On load, the
' security level decides which controls are enabled, three combo boxes are filled from lookup
' tables, and the entry's values are copied onto the screen. Saving copies the screen back into
' the entry, validates it and commits it, then either closes or starts a fresh entry. Cancel
' rejects the changes and closes.
Namespace NNM
Public Class frmNNMMedAllergyDetails
    Inherits Garvefen.NNM.frmNNMPtBase

    Dim _MedAllergyEntry As mdlNNMMedAllergyEntry
    Public Property MedAllergyEntry() As mdlNNMMedAllergyEntry
        Get
            Return _MedAllergyEntry
        End Get
        Set(ByVal value As mdlNNMMedAllergyEntry)
            _MedAllergyEntry = value
        End Set
    End Property


    ''' <summary>
    ''' Overloads hides the base property of the same name, and the value follows whichever entry is
    ''' loaded, including the new one created by Save and New.
    ''' </summary>
    Public Overloads ReadOnly Property Application() As GarvefenAppsEnum
        Get
            Return MedAllergyEntry.ApplicationDB
        End Get
    End Property

    Public Sub New(ByRef SelMedALlergyEntry As mdlNNMMedAllergyEntry)
        ' The base constructor must run first, so the infant is read from the argument before the
        ' MedAllergyEntry property has been assigned.
        MyBase.New(SelMedALlergyEntry.Infant, "MedicationAllergies")
        InitializeComponent()
        'Set the mdlRefDx Entry
        MedAllergyEntry = SelMedALlergyEntry
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any other level leaves the controls as the designer set them.
        Select Case SecurityLevel
            Case UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                SetReadOnlyMode()
            Case UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                SetFullAccessMode()
        End Select
        ' The combo boxes are filled before SetScreenValues so that the stored code or ID can
        ' match a loaded item, and that stored value is passed so an inactive choice still
        ' appears.
        Fill_combobox(cmbMedication, "MedicationCodesGeneral", "Code", "CodeDescription", MedAllergyEntry.FieldStr("MedicationCodeGeneralCode").ToString())
        Fill_combobox(cmbReaction, "MedicationAllergyReactionList", "ListID", "Reaction", MedAllergyEntry.FieldInt("ReactionListID").ToString())
        Fill_combobox(cmbSeverity, "MedicationAllergySeverityList", "ListID", "Severity", MedAllergyEntry.FieldInt("SeverityListID").ToString())
        SetScreenValues()
    End Sub

    Private Sub SetReadOnlyMode()
        cmdSaveAndClose.Enabled = False
        cmdSaveAndNew.Enabled = False
        dtOnsetDate.Enabled = False
        dtInactiveDate.Enabled = False
        cmbReaction.Enabled = False
        cmbSeverity.Enabled = False
        cmbMedication.Enabled = False
        cmdCancel.Enabled = True
    End Sub
    Private Sub SetFullAccessMode()
        Dim ctl As Control
        ' Only the form's direct child controls are touched, which re-enables everything
        ' SetReadOnlyMode turned off at this level.
        For Each ctl In Me.Controls
            ctl.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Both save buttons share this handler, and only the sender decides whether the form closes or
    ''' resets.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveAndClose.Click, cmdSaveAndNew.Click
        Try
            GetScreenValues()
            If MedAllergyEntry.ValidateEntryForCommit Then
                If Me.MedAllergyEntry.Commit() Then
                    If sender Is cmdSaveAndNew Then
                        ' The combo boxes are not refilled here, so any inactive item added for
                        ' the previous entry stays in the lists.
                        MedAllergyEntry = mdlNNMMedAllergyEntry.CreateMedAllergy(Me.Infant)
                        SetScreenValues()
                    Else
                        Me.Close()
                    End If
                Else
                    ' A failed commit still closes the form once the message has been
                    ' acknowledged.
                    MsgBox(MedAllergyEntry.Err.Description + vbCrLf + vbCrLf + "When you press OK you will exit from the screen.", MsgBoxStyle.Exclamation, MedAllergyEntry.Err.Title)
                    Me.Close()
                End If
            Else
                ' A failed validation keeps the form open with the user's edits intact.
                MsgBox(MedAllergyEntry.Err.Description, MsgBoxStyle.Exclamation, MedAllergyEntry.Err.Title)
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            MedAllergyEntry.RejectChanges()
            Me.Close()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
    Private Sub cmbMedication_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbMedication.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Pressing Delete clears the selection, so GetScreenValues writes the combo box's
            ' empty value back to the entry.
            cmbMedication.SelectedItem = Nothing
        End If
    End Sub

    Private Sub cmbReaction_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbReaction.KeyDown
        If e.KeyCode = Keys.Delete Then
            cmbReaction.SelectedItem = Nothing
        End If
    End Sub

    Private Sub cmbSeverity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSeverity.KeyDown
        If e.KeyCode = Keys.Delete Then
            cmbSeverity.SelectedItem = Nothing
        End If
    End Sub


    Sub SetScreenValues()
        Try
            With MedAllergyEntry
                cmbMedication.Value = .Item("MedicationCodeGeneralCode")
                cmbReaction.Value = .Item("ReactionListID")
                cmbSeverity.Value = .Item("SeverityListID")

                lblUpdatedBy.Text = .FieldStr("UpdatedBy")
                If .FieldIsNull("UpdatedOn") Then
                    lblUpdatedOn.Text = ""
                Else
                    ' The format gives a two-digit year and 24-hour time.
                    lblUpdatedOn.Text = .FieldDate("UpdatedOn").ToString("M/d/yy HH:mm:ss")
                End If

                ' An ID above zero marks a saved record; for an ID of 0, both date pickers are
                ' cleared instead of showing what the entry holds.
                If DbInt(.Item("MedicationAllergyID")) > 0 Then
                    dtOnsetDate.Value = .Item("StartDate")
                    dtInactiveDate.Value = .Item("InactiveDate")
                Else
                    dtOnsetDate.Value = Nothing
                    dtInactiveDate.Value = Nothing
                End If


            End With

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


    Sub GetScreenValues()
        With MedAllergyEntry
            .Item("MedicationCodeGeneralCode") = cmbMedication.Value
            .Item("ReactionListID") = cmbReaction.Value
            .Item("SeverityListID") = cmbSeverity.Value
            .Item("StartDate") = dtOnsetDate.Value
            .Item("InactiveDate") = dtInactiveDate.Value
        End With

    End Sub

    ''' <summary>
    ''' Lists active rows only, plus the entry's previous value when the entry is already saved.
    ''' </summary>
    Private Sub Fill_combobox(ByVal combobox As ISOComboBox, ByVal TableName As String, ByVal IDColName As String, ByVal DescColName As String, Optional ByVal PreviousValueID As String = "")

        Try
            If EnsureCnOpen() Then
                Dim SQL As String = ""
                'Note this field might come in with a value in which case we need to handle adding that value.
                SQL = "SELECT " & IDColName + ", " + DescColName & " FROM " & TableName & " WHERE ACTIVE = 1"
                ' For saved entries, for example with a severity ListID of 4, the union adds the
                ' row whose ListID equals SQLStr of 4. UNION also drops the duplicate when that
                ' row is still active.
                If MedAllergyEntry.IsNewAndUncommited() = False And PreviousValueID.Length > 0 Then
                    'for existing notes we need to add in the previous no longer active value
                    SQL = SQL & " UNION SELECT " & IDColName + ", " + DescColName & " FROM " & TableName & " WHERE " & IDColName + " = " & SQLStr(PreviousValueID)
                End If
                ' ORDER BY applies to the whole union, so a previously chosen inactive value is
                ' sorted among the active ones.
                SQL = SQL & " ORDER BY " & DescColName & " ASC"
                FillComboBoxSQL(combobox, SQL, DescColName, IDColName)
            Else
                ' The thrown exception lands in the catch below, so the user sees the prompt and
                ' the combo box stays empty.
                Throw New Exception("Unable to fill the " & TableName & " down list because the database connection is not available. This could be because of either a network related issue or that the database is offline.")
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

    Private Sub cmdHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Medication_Allergy_Detail_Screen.htm")
    End Sub
End Class
End Namespace
