' Lets the current user pick a note template in a modal dialog. The caller calls
' ShowIfTemplatesExist, which builds a query from the two template configuration flags, binds the
' results to the combo and shows the form only when rows come back. OK is refused until a template
' is chosen, and TemplateID then gives the selection.
Namespace NNM
Public Class frmNoteApplyTemplate
    Inherits frmNNMPtBase

    Public ReadOnly Property TemplateID As Integer
        Get
            Return dbint(cmbTemplateName.Value)
        End Get
    End Property

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click

        ' A blank or whitespace-only selection leaves DialogResult unset, so the dialog stays
        ' open.
        If Trim(dbstr(cmbTemplateName.Value)) = "" Then
            modMsgBox.MsgBox("Select a template to apply.", MsgBoxStyle.OkOnly, "Warning Message")
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Overridden with an empty body without calling MyBase, so the base form's closing logic never
    ''' runs here.
    ''' </summary>
    Protected Overrides Sub Form_Closing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
    End Sub

    Private Sub cmdHelp_Click(sender As System.Object, e As System.EventArgs) Handles cmdHelp.Click
        ShowNNMHelp(Me, "Template_Selection_Screen.htm")
    End Sub

    Public Function ShowIfTemplatesExist() As DialogResult
        Dim strSQL As String        '   SQL for retrieving data.
        Dim SelectedDetail As DataTable = Nothing  '   A data table for the data returned by the SQL.

        strSQL = ""
        ' Both flags on gives the user's own templates plus global ones. Personal-only excludes
        ' global rows through AllUsers = 0. Neither flag returns Cancel without querying.
        If GenericADO.DbBool(NNMConfig.NNMConfigItem("AllowGlobalTemplates")) AndAlso GenericADO.DbBool(NNMConfig.NNMConfigItem("AllowPersonalTemplates")) Then
            strSQL = "Select * from NoteTemplateHeaders where userid  = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " or AllUsers <> 0 order by TemplateDescription"
        ElseIf GenericADO.DbBool(NNMConfig.NNMConfigItem("AllowGlobalTemplates")) Then
            strSQL = "Select * from NoteTemplateHeaders where AllUsers <> 0 order by TemplateDescription"
        ElseIf GenericADO.DbBool(NNMConfig.NNMConfigItem("AllowPersonalTemplates")) Then
            strSQL = "Select * from NoteTemplateHeaders where userid  = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " and AllUsers = 0 order by TemplateDescription"
        Else
            Return System.Windows.Forms.DialogResult.Cancel
        End If

        CreateAndFillDt(strSQL, SelectedDetail, Nothing)

        ' With no templates the form is never shown, so callers see the same Cancel as a user
        ' cancel.
        If SelectedDetail.Rows.Count = 0 Then
            Return System.Windows.Forms.DialogResult.Cancel
        End If

        cmbTemplateName.ItemsDataSource = New DataView(SelectedDetail)
        Return Me.ShowDialog()

    End Function

End Class
End Namespace
