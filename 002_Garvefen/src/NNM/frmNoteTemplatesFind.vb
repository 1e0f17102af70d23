' Lets a user browse note templates, either the shared ones or those the current user owns
' privately, and copy, delete or pick one. The constructor fixes which set is shown and which
' privilege name the base form receives. Load then sets the caption, shows or disables buttons and
' fills the combo through RefreshCombo. Copy and delete change the three template tables together
' through RunInTransaction and refill the combo afterwards. Apply closes the dialog with OK so the
' caller can read TemplateID.
Namespace NNM
Public Class frmNoteTemplatesFind

    ''' <summary>
    ''' True for the shared templates (AllUsers nonzero), false for the current user's own; it also
    ''' chooses the privilege name, the caption and the query.
    ''' </summary>
    Private DoingForAll As Boolean
    ''' <summary>
    ''' Whether the Apply button is shown; it defaults to hidden.
    ''' </summary>
    Private TemplateApplyEnabled As Boolean

    Sub New(DoingForAll As Boolean, Optional TemplateApplyEnabled As Boolean = False)

        ' This call is required by the designer.
        MyBase.New(GetFormPrivilegeName(DoingForAll))
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DoingForAll = DoingForAll
        Me.TemplateApplyEnabled = TemplateApplyEnabled

    End Sub

    ''' <summary>
    ''' Shared because it runs inside the MyBase.New call, before the instance's fields are set.
    ''' </summary>
    Private Shared Function GetFormPrivilegeName(DoingForAll As Boolean) As String
        If DoingForAll Then
            Return "NoteTemplatesAll"
        Else
            Return "NoteTemplatesMe"
        End If
    End Function

    Private Sub frmNoteTemplatesFind_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        If DoingForAll Then
            Me.Text = " Note Templates Available to All Users"
        Else
            Me.Text = " Note Templates Owned by " & CurrentUser.FullName
        End If

        cmdApply.Visible = TemplateApplyEnabled

        ' Below full access the form is browse-and-select only: the buttons that create or remove
        ' templates are disabled, while Apply and Close stay usable.
        If SecurityLevel < UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel Then
            Me.cmdDelete.Enabled = False
            Me.cmdNew.Enabled = False
            Me.cmdCopy.Enabled = False
            Me.cmdImport.Enabled = False
        End If

        RefreshCombo()

    End Sub

    Private Sub RefreshCombo()
        Dim sql As String
        ' The two filters split the table: a shared template never appears in its owner's private
        ' list, since that list requires AllUsers = 0.
        If DoingForAll Then
            sql = "Select * from NoteTemplateHeaders where AllUsers <> 0 order by TemplateDescription"
        Else
            sql = "Select * from NoteTemplateHeaders where userid  = " & SQLStr(CurrentUser.MedicalStaffID) & " and AllUsers = 0 order by TemplateDescription"
        End If

        Dim dt As DataTable = Nothing
        CreateAndFillDt(sql, dt, Nothing)

        ' Binding a fresh DefaultView replaces the combo's rows, so each refresh after a copy or
        ' delete shows the tables as they now are.
        cmbTemplateName.ItemsDataSource = dt.DefaultView

    End Sub

    Private Sub cmdHelp_Click(sender As Object, e As EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Template_Selection_Screen.htm")
    End Sub

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click

    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click

    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        If cmbTemplateName.ValueIsDbNull Then
            MsgBox("Please select a template from the drop down menu.", MsgBoxStyle.OkOnly, "Error Message")
        Else
            ' The copy, its lines and their comments under the next TemplateID, owned by the current user in this list.
            Dim newID As Integer = DbInt(ExecScalar("SELECT MAX(TemplateID) FROM NoteTemplateHeaders")) + 1
            ' AllUsers takes DoingForAll, so the copy stays in the list it was made from. Lines
            ' and comments are copied by INSERT ... SELECT from the selected TemplateID and keep
            ' their TemplateLineID values, so each copied comment still matches its copied line.
            RunInTransaction("INSERT INTO NoteTemplateHeaders (TemplateID, TemplateDescription, AllUsers, UserID) VALUES (@p0, @p1, @p2, @p3)",
                             New Object() {newID, "Copy of " & cmbTemplateName.Text, DoingForAll, CurrentUser.MedicalStaffID},
                             "INSERT INTO NoteTemplateLines (TemplateID, TemplateLineID, NoteLineCodeID, ProblemNumber, PrintOnNote, PrintDescriptionFrom, PrintNumber) SELECT @p0, TemplateLineID, NoteLineCodeID, ProblemNumber, PrintOnNote, PrintDescriptionFrom, PrintNumber FROM NoteTemplateLines WHERE TemplateID = @p1",
                             New Object() {newID, TemplateID},
                             "INSERT INTO NoteTemplateLineComments (orgid, TemplateID, TemplateLineID, AutoBuiltFromClinicalData, CommentNumber, DischargeComment, LabPlannedDate, LabTime, LabTypePlanned, PatientNoteComment, PlanFlag) SELECT orgid, @p0, TemplateLineID, AutoBuiltFromClinicalData, CommentNumber, DischargeComment, LabPlannedDate, LabTime, LabTypePlanned, PatientNoteComment, PlanFlag FROM NoteTemplateLineComments WHERE TemplateID = @p1",
                             New Object() {newID, TemplateID})
            ' Refreshing first puts the new row in the combo before it is selected by value.
            RefreshCombo()
            cmbTemplateName.Value = newID
        End If
    End Sub

    ''' <summary>Runs each statement (its SQL, then its values) in one transaction, rolled back if one fails.</summary>
    Private Sub RunInTransaction(ByVal ParamArray sqlAndValues() As Object)
        ICLADO.CnBeginTransaction()
        Try
            ' Arguments must come in SQL/values pairs; with six arguments i takes 0, 2 and 4,
            ' running three statements in the order given.
            For i As Integer = 0 To sqlAndValues.Length - 1 Step 2
                Flowsheet.FlowsheetSQL.ExecuteSql(CStr(sqlAndValues(i)), CType(sqlAndValues(i + 1), Object()))
            Next
            ICLADO.CnGetTransaction().Commit()
        Catch
            ICLADO.CnRollbackTransaction()
            ' Rethrowing after the rollback passes the error to the click handler, so its
            ' RefreshCombo is skipped and the combo keeps its old rows.
            Throw
        End Try
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If cmbTemplateName.ValueIsDbNull Then
            MsgBox("Select a template to delete.", MsgBoxStyle.OkOnly, "Error Message")
        ElseIf MsgBox("Are you sure you want to delete the " & Me.cmbTemplateName.Text & " template?", MsgBoxStyle.YesNo, "Status Message") = MsgBoxResult.Yes Then
            ' Line comments, then lines, then the header, as a staff member's templates are deleted (mdlMedicalStaff).
            RunInTransaction("DELETE FROM NoteTemplateLineComments WHERE TemplateID = @p0", New Object() {TemplateID},
                             "DELETE FROM NoteTemplateLines WHERE TemplateID = @p0", New Object() {TemplateID},
                             "DELETE FROM NoteTemplateHeaders WHERE TemplateID = @p0", New Object() {TemplateID})
            RefreshCombo()
        End If
    End Sub

    Private Sub cmdExport_Click(sender As Object, e As EventArgs) Handles cmdExport.Click
        If cmbTemplateName.ValueIsDbNull Then
            MsgBox("Please select a template to export.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    Private Sub cmdImport_Click(sender As Object, e As EventArgs) Handles cmdImport.Click

    End Sub

    ''' <summary>
    ''' The TemplateID value member of the chosen row. The caller reads it after OK and applies the
    ''' template to its current note (clsCreateNoteHelper.ApplyTemplate).
    ''' </summary>
    Public ReadOnly Property TemplateID As Integer
        Get
            ' The click handlers check ValueIsDbNull before anything reads this.
            Return DbInt(cmbTemplateName.Value)
        End Get
    End Property

    Private Sub cmdApply_Click(sender As Object, e As EventArgs) Handles cmdApply.Click
        If cmbTemplateName.ValueIsDbNull Then
            MsgBox("Please select a template from the drop down menu.", MsgBoxStyle.OkOnly, "Error Message")
            Exit Sub
        End If
        ' Setting DialogResult on a modal form closes it and returns OK to ShowDialog.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' Closing without setting DialogResult returns Cancel to a ShowDialog caller, so no
        ' template is applied.
        Me.Close()
    End Sub

End Class

End Namespace
