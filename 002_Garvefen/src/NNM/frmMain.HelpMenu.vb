' Handles the main form's help and utility menu items: it opens modal tool and about dialogs,
' shows help pages, starts login, builds the references submenu from database rows and toggles
' break-glass privileges. Each reference item carries its file location in Tag, which one shared
' click handler reads back. The break-glass item swaps its text and the window title between two
' states, chosen by CurrentUser.BreakGlassEnabled.
Namespace NNM
Partial Public Class frmMain
    Inherits frmNNMCfgBase

    Private Sub mnuClinicalDataMenuSetupLockReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClinicalDataMenuSetupToolStripMenuItem1.Click
        Dim rMsg As String = ""
        ' rMsg is passed by reference so the lock routine can hand back its reason, which is shown
        ' only when the release returns False.
        If Not FeatureLocks.ReleaseLockOVERRIDE("frmClinicalDataMenuSetup", rMsg) Then
            modMsgBox.MsgBox(rMsg, MsgBoxStyle.OkOnly, "Failed")
        End If
    End Sub


    Private Sub mnuGenerateHashForFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GenerateHashForFileToolStripMenuItem.Click
        Dim frm As New frmNNMHashTool
        frm.ShowDialog()
    End Sub

    Private Sub mnuSecureFileTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecureFileTransferToolStripMenuItem.Click
        Dim frm As New frmNNMSecureTransfer
        frm.ShowDialog()
    End Sub

#Region "NNM Screen Help"
    Private Sub mnuThisScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThisScreenToolStripMenuItem.Click
        NNMMisc.ShowNNMHelp(Me, "Main_NNM_Screen.htm")
    End Sub

    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContentsToolStripMenuItem.Click
        NNMMisc.ShowNNMHelp(Me, "NNMOverview.htm")
    End Sub
#End Region


    Private Sub mnuAboutTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim frm As New frmAbout
        frm.ShowDialog()
    End Sub

    Private Sub mnuPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintSetup.Click

    End Sub

    Private Sub mnuDatabaseConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseConnect.Click

    End Sub

    Private Sub mnuDatabaseConfigurationSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabaseConfigurationSettings.Click

    End Sub

    Private Sub mnuLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogin.Click
        LoginProcess()
    End Sub


    Private Sub LoadReferencesMenu()
        ' OrgID goes through SQLStr before concatenation, and rows are ordered by description so
        ' the submenu lists references alphabetically.
        Dim tSQL As String = "SELECT * FROM ReferenceSources WHERE OrgID = " & SQLStr(CurrentUser.OrgID) & " ORDER BY ReferenceDescription "
        Dim rsTemp As DataTable = Nothing
        CreateAndFillDt(tSQL, rsTemp, Nothing)
        Me.mnuReferences.Enabled = True
        ' Clearing first means reloading the menu replaces the old items rather than appending
        ' duplicates.
        Me.mnuReferences.DropDownItems.Clear()
        For Each sr As DataRow In rsTemp.Rows
            Dim newItem As New System.Windows.Forms.ToolStripMenuItem(DbStr(sr("ReferenceDescription")))
            ' The location stored here is what ReferenceItemClicked later opens.
            newItem.Tag = DbStr(sr("ReferenceLocation"))
            AddHandler newItem.Click, AddressOf ReferenceItemClicked
            Me.mnuReferences.DropDownItems.Add(newItem)
        Next

    End Sub


    Private Sub ReferenceItemClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' DirectCast throws if the sender is not a ToolStripMenuItem, so this handler suits only
        ' items created in LoadReferencesMenu.
        NNMMisc.DisplayFileWithIE(DirectCast(sender, ToolStripMenuItem).Tag.ToString)


    End Sub

    ''' <summary>
    ''' Initiates BreakGlass
    ''' </summary>
    Private Sub mnuInitiateBreakGlass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuInitiateBreakGlass.Click

        If Not CurrentUser.BreakGlassEnabled Then
            Dim passwordFrm As New frmBreakGlass
            passwordFrm.ShowDialog()
            ' The flag is checked again after the dialog closes, so a cancelled or failed entry
            ' leaves the menu text and title unchanged.
            If CurrentUser.BreakGlassEnabled Then  'user must have successfully logged in
                mnuInitiateBreakGlass.Text = "End BreakGlass Privileges"
                Me.Text += " - BreakGlass Privileges Initiated"
            End If
            Exit Sub
        End If

        NNMMisc.EndBreakGlass()
        mnuInitiateBreakGlass.Text = "Initiate BreakGlass Privileges"
        ' Replace strips exactly the suffix appended when privileges began, so both strings must
        ' stay identical.
        Me.Text = Me.Text.Replace(" - BreakGlass Privileges Initiated", "")

    End Sub


End Class
End Namespace
