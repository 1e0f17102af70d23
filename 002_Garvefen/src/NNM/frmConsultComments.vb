' Provides the data-entry form for consult comments on one infant, passing an mstConsultComments
' record object to the base form, which drives New, Edit, Save, Delete, Cancel and record paging.
' The constructor binds each control to a named data field through CtlManager strategies. Each
' button override calls the base handler first, then sets the Browse button's enabled state or
' refreshes the performed-by label. That label is filled by looking up the typed staff ID in the
' MedicalStaff table.
Namespace NNM
Public Class frmConsultComments

    ''' <summary>
    ''' The base constructor receives the record object, the form name and the working date before
    ''' any controls exist.
    ''' </summary>
    Sub New(ByVal Infant As NNMInfant, ByVal WorkingDateTime As Date)
        MyBase.New(New mstConsultComments(Infant), "frmConsultComments", WorkingDateTime)

        ' This call is required by the Windows Form Designer.
        Me.Exams.Fill()
        InitializeComponent()
        ' Must follow InitializeComponent, because it moves controls that the designer code
        ' creates.
        RepositionControls()


        ' Add any initialization after the InitializeComponent() call.
        With CtlManager
            ' Each strategy pairs a data field name with a control.
            Call .AddCtlStrategy(New CtlStrategyDate("DataDate", dtDate))
            Call .AddCtlStrategy(New CtlStrategyTime("DataTime", tmStartTime))
            ' The combo box is filled from the Specialties table, showing Name and storing
            ' SpecialtyID.
            Call .AddCtlStrategy(New CtlStrategyComboBox("ConsultType", cmbConsultType, "Specialties", "Name", "SpecialtyID"))
            Call .AddCtlStrategy(New CtlStrategyTextBox("PerformedBy", txtConsultPerformedBy))
            Call .AddCtlStrategy(New CtlStrategyTextBox("Image", txtRelatedImageFilePath))
            Call .AddCtlStrategy(New CtlStrategyTextBox("Comments", txtComments))
            Call .AddCtlStrategy(New CtlStrategyUpdatedBy("UpdatedBy", lblUpdatedBy))
            Call .AddCtlStrategy(New CtlStrategyLabel("UpdatedOn", lblUpdatedOn, "M/d/yy HH:mm:ss"))
            Call .AddCtlInFocusOnNew(cmbConsultType)
        End With
    End Sub

#Region "Form Events"

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Consults_Screen.htm")
    End Sub

    Private Sub frmConsultComments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill_Performed_By_Label()
        ' Browse starts disabled. New and Edit enable it, and Delete, Save and Cancel disable it
        ' again, so a file can only be picked while a record is being entered or edited.
        Me.cmdBrowse.Enabled = False
    End Sub

#End Region


    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim FindThisForm As frmNNMMedStaffFindID

        ' In any other mode the Find button does nothing.
        If (Me.DEMode = FormModeEnum.NewEntryMode) _
        OrElse (Me.DEMode = FormModeEnum.EditEntryMode) Then
            FindThisForm = New frmNNMMedStaffFindID(CurrentUser.MedicalStaffID, "D")
            If FindThisForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtConsultPerformedBy.Text = FindThisForm.FoundUserID
                ' Assigning Text in code does not raise Validated, so the handler is called
                ' directly to update the name label.
                Call txtConsultPerformedBy_Validated(Nothing, Nothing)
            End If
        End If

    End Sub

#Region "Button Click Event Overrides"

    Protected Overrides Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.cmdNew_Click(sender, e)
        ' A new entry starts with the current user's staff ID, and its name is resolved right
        ' away.
        Me.txtConsultPerformedBy.Text = CurrentUser.MedicalStaffID
        Fill_Performed_By_Label()
        Me.cmdBrowse.Enabled = True
    End Sub 'cmdNew_Click


    Protected Overrides Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The base handler runs first, so the label refresh reflects whichever record is shown
        ' after the delete.
        MyBase.cmdDelete_Click(sender, e)
        Fill_Performed_By_Label()
        Me.cmdBrowse.Enabled = False
    End Sub 'cmdDelete_Click


    Protected Overrides Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.cmdEdit_Click(sender, e)

        Me.cmdBrowse.Enabled = True
    End Sub 'cmdEdit_Click


    Protected Overrides Sub Save_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.Save_Click(sender, e)
        Me.cmdBrowse.Enabled = False
    End Sub


    Protected Overrides Sub CloseAndCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.CloseAndCancel_Click(sender, e)
        Me.cmdBrowse.Enabled = False
        Fill_Performed_By_Label()
    End Sub

    Protected Overrides Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.cmdNext_Click(sender, e)
        Fill_Performed_By_Label()
    End Sub

    Protected Overrides Sub cmdPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.cmdPrevious_Click(sender, e)
        Fill_Performed_By_Label()
    End Sub

#End Region

#Region "Other Private Subroutines"

    ''' <summary>
    ''' These fixed pixel positions override the designer layout. cmdDiag is shown and cmdReminders
    ''' is hidden on this form.
    ''' </summary>
    Private Sub RepositionControls()
        Me.cmdDiag.Visible = True
        Me.cmdDiag.Location = New System.Drawing.Point(210, 100)
        Me.cmdReminders.Visible = False
        Me.IsoLabel1.Location = New System.Drawing.Point(99, 28)

        Me.Label3.Location = New System.Drawing.Point(349, 87)
        Me.dtDate.Location = New System.Drawing.Point(389, 84)
        Me.cmdPrevious.Location = New System.Drawing.Point(540, 84)
        Me.Label2.Location = New System.Drawing.Point(349, 120)
        Me.tmStartTime.Location = New System.Drawing.Point(389, 117)
        Me.cmdNext.Location = New System.Drawing.Point(540, 115)
        Me.lblUpdatedByLbl.Location = New System.Drawing.Point(343, 520)
        Me.lblUpdatedBy.Location = New System.Drawing.Point(454, 520)
        Me.lblUpdatedOnLbl.Location = New System.Drawing.Point(537, 520)
        Me.lblUpdatedOn.Location = New System.Drawing.Point(570, 520)
        Me.cmdNew.Location = New System.Drawing.Point(175, 558)
        Me.cmdEdit.Location = New System.Drawing.Point(251, 558)
        Me.cmdDelete.Location = New System.Drawing.Point(327, 558)
        Me.cmdSave.Location = New System.Drawing.Point(403, 558)
        Me.cmdSaveAndClose.Location = New System.Drawing.Point(479, 558)
        Me.cmdCancel.Location = New System.Drawing.Point(590, 558)
        Me.cmdClose.Location = New System.Drawing.Point(666, 558)
        Me.cmdHelp.Location = New System.Drawing.Point(846, 558)

    End Sub

    ''' <summary>
    ''' An empty or blank ID clears the label. An ID containing a quote is rejected before it
    ''' reaches the SQL text. An unknown ID clears the label and returns focus to the box. An
    ''' inactive ID exits early and leaves the label as it was. For example, StaffCategory "D" or
    ''' "d" gives "Dr. " followed by CC of the first, middle and last names.
    ''' </summary>
    Private Sub txtConsultPerformedBy_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConsultPerformedBy.Validated
        Dim Results As DataTable = Nothing
        If Me.txtConsultPerformedBy.Text.Trim().Length > 0 Then
            If Me.txtConsultPerformedBy.Text.Contains("'") Then
                MsgBox("Doctor ID cannot contain the single quote (') character", , "Invalid Character")
                Me.txtConsultPerformedBy.Focus()
            Else
                ' The trimmed ID is passed through SQLStr before it is added to the query.
                Call ICLADO.CreateAndFillDt("Select FirstName, MiddleName, LastName, Active, StaffCategory from MedicalStaff where MedicalStaffID = " & SQLStr(Me.txtConsultPerformedBy.Text.Trim()), Results, Nothing)
                If Results.Rows.Count = 0 Then
                    MsgBox("Doctor ID cannot be found.", , "Invalid ID")
                    Me.lblConsultPerformedBy.Text = ""
                    Me.txtConsultPerformedBy.Focus()
                Else
                    With Results.Rows(0)
                        If (DbBool(.Item("Active")) = False) Then
                            MsgBox("Doctor ID is marked as inactive.", , "Inactive ID")
                            Me.txtConsultPerformedBy.Focus()
                            Exit Sub
                        End If
                        If DbStr(.Item("StaffCategory")).ToLower = "d" Then
                            Me.lblConsultPerformedBy.Text = "Dr. " & CC(DbStr(.Item("FirstName")), CC(DbStr(.Item("MiddleName")), DbStr(.Item("LastName"))))
                        Else
                            Me.lblConsultPerformedBy.Text = CC(DbStr(.Item("FirstName")), CC(DbStr(.Item("MiddleName")), DbStr(.Item("LastName"))))
                        End If
                    End With
                End If
            End If
        Else
            Me.lblConsultPerformedBy.Text = ""
        End If
    End Sub

    Private Sub Fill_Performed_By_Label()
        ' Only an exactly empty box is handled here. Whitespace-only text goes to the validation
        ' handler, which trims it and clears the label.
        If Me.txtConsultPerformedBy.Text = "" Then
            Me.lblConsultPerformedBy.Text = ""
        Else
            Me.txtConsultPerformedBy_Validated(Nothing, Nothing)
        End If

    End Sub

    Private Sub txtConsultPerformedBy_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtConsultPerformedBy.Leave

        ' Because Validated is also handled, leaving the box can run the staff lookup, and any
        ' message it shows, once for Leave and again for Validated.
        MyBase.OnLostFocus(e)

        Me.txtConsultPerformedBy_Validated(Nothing, Nothing)

    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        ' The path is passed exactly as typed or browsed, and it is not checked here.
        NNMMisc.DisplayFileWithIE(Me.txtRelatedImageFilePath.Text)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim dlg As New OpenFileDialog()
        dlg.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The full path of the chosen file goes into the text box bound to the "Image" field.
            Me.txtRelatedImageFilePath.Text = dlg.FileName
        End If
    End Sub

#End Region

End Class
End Namespace
