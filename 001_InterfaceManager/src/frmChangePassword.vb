Imports Garvefen.HL7

''' <summary>
''' Changes the Interface Manager password: the current one must be given, the new one twice. The
''' new hash is written to the configuration file at once.
''' </summary>
Public Class frmChangePassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblOld As New Label With {.Location = New Point(12, 15), .AutoSize = True, .Text = "Current password:"}
    Friend WithEvents txtOld As New TextBox With {.Location = New Point(130, 12), .Size = New Size(180, 20), .UseSystemPasswordChar = True}
    Friend WithEvents lblNew As New Label With {.Location = New Point(12, 41), .AutoSize = True, .Text = "New password:"}
    Friend WithEvents txtNew As New TextBox With {.Location = New Point(130, 38), .Size = New Size(180, 20), .UseSystemPasswordChar = True}
    Friend WithEvents lblConfirm As New Label With {.Location = New Point(12, 67), .AutoSize = True, .Text = "Confirm password:"}
    Friend WithEvents txtConfirm As New TextBox With {.Location = New Point(130, 64), .Size = New Size(180, 20), .UseSystemPasswordChar = True}
    ''' <summary>
    ''' cmdOK has no DialogResult, so the dialog stays open until cmdOK_Click has checked and saved;
    ''' cmdCancel's DialogResult closes it with Cancel without any handler.
    ''' </summary>
    Friend WithEvents cmdOK As New Button With {.Location = New Point(154, 96), .Size = New Size(75, 24), .Text = "OK"}
    Friend WithEvents cmdCancel As New Button With {.Location = New Point(235, 96), .Size = New Size(75, 24), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Change Password"
        Me.ClientSize = New Size(322, 132)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        ' Enter in any box runs cmdOK_Click, and Esc acts as cmdCancel.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lblOld, txtOld, lblNew, txtNew, lblConfirm, txtConfirm, cmdOK, cmdCancel})
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' The current password is checked first through frmLogin.PasswordMatches, so while no
        ' password element exists the current password is blank.
        If Not frmLogin.PasswordMatches(txtOld.Text) Then
            MsgBox("The current password is not correct")
            txtOld.Focus()
            Exit Sub
        End If
        ' An empty new password is refused here, although a blank password is still the state
        ' before any password has been set.
        If txtNew.Text = "" Then
            MsgBox("You must enter a new password")
            txtNew.Focus()
            Exit Sub
        End If
        If txtNew.Text <> txtConfirm.Text Then
            MsgBox("The new password and its confirmation do not match")
            txtConfirm.Focus()
            Exit Sub
        End If

        ' The element is missing until a password is first set; it is then appended under the root
        ' element, which the query expects to be Config.
        Dim node As Xml.XmlNode = Config.configFile.SelectSingleNode("/Config/InterfaceManagerPassword")
        If node Is Nothing Then
            node = Config.configFile.CreateElement("InterfaceManagerPassword")
            Config.configFile.DocumentElement.AppendChild(node)
        End If
        ' The Base64 hash from frmLogin.HashPassword is stored, which is the same form
        ' PasswordMatches compares against.
        node.InnerText = frmLogin.HashPassword(txtNew.Text)
        Dim errorMessage As String = ""
        ' On failure the dialog stays open, but the node already holds the new hash in
        ' Config.configFile, which PasswordMatches reads.
        If Not Config.SaveConfigFile(errorMessage) Then
            MsgBox(errorMessage)
            Exit Sub
        End If
        ' Logged only after the file has been saved.
        Audit.AddLogEntry("", Audit.ObjInterfaceManager, "CHANGE PASSWORD")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
