' Shows text comment templates from the TextCommentTemplates table in a combo box, in one of two
' modes picked by ShowInsertButton. In picker mode the user chooses a template, and its text is
' returned to the caller through TemplateText with DialogResult OK. In maintenance mode the list
' holds either the current user's own templates or the global ones. Load applies the config
' switches, sets the privilege level and button states, then fills the list. New, Edit and Delete
' work through the template model and frmTextCommentTemplateMaintain, and each reloads the list
' afterward. An empty UserID marks a global template throughout.
Namespace NNM
Public Class frmTextCommentTemplateFind

    ''' <summary>
    ''' Must be set before the form loads, because Load and every query read it to choose the mode.
    ''' </summary>
    Public Property ShowInsertButton As Boolean
    Public Property ShowForGlobal As Boolean = True
    ''' <summary>
    ''' In maintenance mode this picks the owner filter: the current user when true, global
    ''' templates when false.
    ''' </summary>
    Public Property ShowForCurrentUser As Boolean = True
    ''' <summary>
    ''' Filled with the selected template's TextBlock only when Insert succeeds; otherwise it stays
    ''' empty.
    ''' </summary>
    Public Property TemplateText As String = ""

    Private Sub frmTextCommentTemplateFind_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The config is checked before any mode decision, so a caller cannot turn on a list type
        ' the configuration disallows.
        If Not CBool(NNMConfig.NNMConfigItem("AllowPersonalTextCommentTemplates")) Then ShowForCurrentUser = False
        If Not CBool(NNMConfig.NNMConfigItem("AllowGlobalTextCommentTemplates")) Then ShowForGlobal = False

        If ShowInsertButton = True Then
            Me.cmdInsert.Visible = True
            Me.Text = " Text Comment Templates"
            ResetSecurityLevel("")
            ' New templates made from the picker are personal, so New needs write rights on the
            ' maintain screen and personal templates to be allowed.
            Me.cmdNew.Enabled = ((NNMPrivileges.GetNNMPrivilegeLevel("frmTextCommentTemplateMaintain") > UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel) AndAlso ShowForCurrentUser)
            ' Delete starts disabled; the selection handler decides per template whether it can be
            ' enabled.
            Me.cmdDelete.Enabled = False
            Me.cmdEdit.Text = "View"
        Else
            Me.cmdInsert.Visible = False
            Dim TempFormname As String
            If ShowForCurrentUser Then
                Me.Text = " Text Comment Templates Owned by " & NNMGlobals.CurrentUser.FullName
                TempFormname = "frmTextCommentTemplateMaintain"
            Else
                Me.Text = " GLOBAL Text Comment Templates"
                TempFormname = "TextCommentTemplateMaintainAll"
            End If
            ' The form name chosen here decides which privilege governs the buttons: the one for
            ' own templates or the one for all templates.
            ResetSecurityLevel(TempFormname)

            If MyBase.SecurityLevel <= UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                Me.cmdNew.Enabled = False 'gives all users read only - able to open and view but not changed - insert only button
                Me.cmdDelete.Enabled = False
                Me.cmdEdit.Text = "View"
            Else
                Me.cmdNew.Enabled = True
                Me.cmdDelete.Enabled = True
                Me.cmdEdit.Text = "Edit"
            End If
        End If

        ' The list is filled last, so the flags settled above decide its filter.
        Refresh_Combobox()
    End Sub


#Region "button routines"

    Private Sub cmdNew_Click(sender As Object, e As EventArgs) Handles cmdNew.Click
        Dim model As New mstTextCommentTemplate
        Dim dataSeed As mdlTextCommentTemplates = model.NewEntry
        ' From the insert dialog a new template is personal. Otherwise it is global when
        ' the global list is shown.
        If Me.ShowInsertButton = True Then
            dataSeed("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
        Else
            If Not ShowForCurrentUser Then
                ' An empty UserID makes the new entry global, which matches the filter in
                ' Refresh_Combobox and the global test on selection.
                dataSeed("UserID") = ""
            Else
                dataSeed("UserID") = NNMGlobals.CurrentUser.MedicalStaffID
            End If
        End If
        Dim frm As New frmTextCommentTemplateMaintain(dataSeed)
        frm.CanEditTemplate = True
        frm.ShowDialog()
        frm.Dispose()
        ' Runs after the modal dialog closes whether or not anything was saved, so a new entry
        ' shows up at once.
        Refresh_Combobox()
    End Sub

    Private Sub cmdEdit_Click(sender As Object, e As EventArgs) Handles cmdEdit.Click
        If Not (cmbTemplateName.SelectedItem Is Nothing) Then
            'can edit the select record, check if current user owns the record..
            Dim drv As DataRowView = CType(cmbTemplateName.ItemsDataSource, DataView)(cmbTemplateName.SelectedIndex)
            ' The record is reloaded by ID rather than taken from the list row, so the editor gets
            ' the stored values.
            Dim dataSeed As New mdlTextCommentTemplates(ModelDataSeed.GetEntrySeed("TextCommentTemplates", "TextCommentTemplatesID=" & GenericADO.DbInt(drv("TextCommentTemplatesID"))))
            Dim TextBlockEditor As New frmTextCommentTemplateMaintain(dataSeed)
            ' The button caption doubles as the mode flag; Load and the selection handler set it
            ' to "Edit" only when changes are allowed.
            If Me.cmdEdit.Text = "Edit" Then
                TextBlockEditor.CanEditTemplate = True
            Else
                TextBlockEditor.CanEditTemplate = False
            End If
            TextBlockEditor.ShowDialog()
            TextBlockEditor.Dispose()
            Refresh_Combobox()
        Else
            MsgBox("Select a template to " & Me.cmdEdit.Text.ToLower & ".", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    Private Sub cmdInsert_Click(sender As Object, e As EventArgs) Handles cmdInsert.Click
        If Not (cmbTemplateName.SelectedItem Is Nothing) Then
            'get the template text and pass it back to parent form with a dialog result of OK.
            Dim drv As DataRowView = CType(cmbTemplateName.ItemsDataSource, DataView)(cmbTemplateName.SelectedIndex)

            Me.TemplateText = GenericADO.DbStr(drv("TextBlock"))

            ' OK tells the caller that TemplateText holds the chosen text.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Select a template to insert.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        If Not (cmbTemplateName.SelectedItem Is Nothing) Then
            Dim drv As DataRowView = CType(cmbTemplateName.ItemsDataSource, DataView)(cmbTemplateName.SelectedIndex)
            Dim dataSeed As New mdlTextCommentTemplates(ModelDataSeed.GetEntrySeed("TextCommentTemplates", "TextCommentTemplatesID=" & GenericADO.DbInt(drv("TextCommentTemplatesID"))))
            ' From the picker, global templates can't be deleted even when Delete is enabled; the
            ' user is sent to the global setup screen.
            If Me.ShowInsertButton = True AndAlso dataSeed.IsGlobalTemplate = True Then
                MsgBox("This text comment template is for all users." & vbCrLf & _
                       "To delete this text comment template, use the 'Global Text Comment Template' setup screen. This setup screen can be accessed from NNM's Main Screen.", MsgBoxStyle.OkOnly, "Neonatal Notes Manager")
            ElseIf MsgBox("Are you sure you want to delete the selected comment template? ", MsgBoxStyle.YesNo, "Delete Confirmation") = MsgBoxResult.Yes Then
                ' Validation runs before the delete; if it fails, a message appears only when the
                ' model reports an error.
                If dataSeed.ValidateEntryForDelete Then
                    If Not dataSeed.Delete Then
                        If dataSeed.HasError Then
                            ' An error reported by the delete itself closes this form after the
                            ' message.
                            MsgBox(dataSeed.Err.Description & "   When you press OK you will exit from the screen.", MsgBoxStyle.Critical, dataSeed.Err.Title)
                            Me.Close()
                        Else
                            MsgBox("There was a problem deleting the entry.  Please contact Garvefen if the problem persists.", MsgBoxStyle.Critical, "Unable To Delete")
                        End If
                    End If
                Else
                    If dataSeed.HasError Then
                        MsgBox(dataSeed.Err.Description, MsgBoxStyle.Critical, dataSeed.Err.Title)
                    End If
                End If
                ' Reloads whether the delete worked or not, so the list shows what is stored.
                Refresh_Combobox()
            End If
        Else
            MsgBox("Select a template to delete.", MsgBoxStyle.OkOnly, "Error Message")
        End If
    End Sub

    Private Sub cmdCancelClose_Click(sender As Object, e As EventArgs) Handles cmdCancelClose.Click
        ' Cancel tells the caller that no template was chosen; TemplateText is left as it was.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

    Private Sub Refresh_Combobox()
        Dim SqlStatement As String = "SELECT * FROM TextCommentTemplates"

        'build up possible where clause..
        Dim whereclause As String = ""
        If ShowInsertButton = True Then
            'if Insert button is available - the available owners of comments will depend on the config settings
            Dim OwnerClause As String = ""
            ' The owner list holds the current user's ID, the empty global owner, or both,
            ' depending on the config. When neither is allowed it matches no rows.
            If NNMConfig.NNMConfigItem("AllowPersonalTextCommentTemplates") Then OwnerClause = modStringFunctions.CCM(OwnerClause, GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID), ",")
            If NNMConfig.NNMConfigItem("AllowGlobalTextCommentTemplates") Then OwnerClause = modStringFunctions.CCM(OwnerClause, "''", ",")
            ' An empty IN list would not be valid SQL, so NULL fills it, and no UserID compares
            ' equal to NULL.
            If OwnerClause = "" Then OwnerClause = "NULL"

            whereclause = " WHERE (UserID IN (" & OwnerClause & "))"

        Else
            ' Maintenance mode shows just one owner: the current user's ID or the empty global
            ' owner.
            If ShowForCurrentUser Then
                whereclause = " WHERE (UserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " )"
            Else
                whereclause = " WHERE (UserID = '' )"
            End If
        End If

        If whereclause.Trim.Length > 0 Then SqlStatement &= whereclause

        ' The combo shows Description and keeps TextCommentTemplatesID as the value, so the names
        ' appear in alphabetical order.
        SqlStatement &= " order by Description"

        ' Clearing first keeps the refills after New, Edit and Delete from adding entries twice.
        Me.cmbTemplateName.Clear()
        FillComboBoxSQL(Me.cmbTemplateName, ICLADO.GetConnection, SqlStatement, "Description", "TextCommentTemplatesID", False)
    End Sub

    Private Sub cmbTemplateName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTemplateName.SelectedIndexChanged
        If Not (cmbTemplateName.SelectedItem Is Nothing) Then
            ' A template counts as global when its UserID, read as a string, is empty.
            Dim isGlobalTemplate As Boolean = GenericADO.DbBool(GenericADO.DbStr(CType(cmbTemplateName.ItemsDataSource, DataView)(cmbTemplateName.SelectedIndex)("UserID")) = "")

            ' Read-only users get View and no Delete for every selection, so the mode checks below
            ' are skipped.
            If Me.SecurityLevel <= UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel Then
                Me.cmdEdit.Text = "View"
                Me.cmdDelete.Enabled = False
                Exit Sub
            Else
                Me.cmdEdit.Text = "Edit"
                Me.cmdDelete.Enabled = True
                ' In picker mode a global template stays view-only and can't be deleted, even with
                ' write rights; global templates are edited only in the global maintenance mode.
                If Me.ShowInsertButton Then
                    If isGlobalTemplate = True Then
                        'selected template is owned by all users..so make them readonly only and not allow deletion
                        'unless they are from Global Templates Maintain
                        Me.cmdEdit.Text = "View"
                        Me.cmdDelete.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub
End Class
End Namespace
