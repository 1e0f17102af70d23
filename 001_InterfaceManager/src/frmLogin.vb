Imports Garvefen
Imports Garvefen.HL7

''' <summary>
''' Asks for the Interface Manager password when the main form is shown. The password is kept as a
''' SHA-2 hash in the InterfaceManagerPassword element of the (encrypted) configuration file; until
''' one is set with Change Password, the password is blank.
''' </summary>
Public Class frmLogin
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblPassword As New Label With {.Location = New Point(12, 15), .AutoSize = True, .Text = "Password:"}
    Friend WithEvents txtPassword As New TextBox With {.Location = New Point(80, 12), .Size = New Size(200, 20), .UseSystemPasswordChar = True}
    Friend WithEvents cmdOK As New Button With {.Location = New Point(124, 44), .Size = New Size(75, 24), .Text = "OK"}
    ''' <summary>
    ''' Cancel closes the dialog through its DialogResult alone; OK waits for cmdOK_Click to accept
    ''' the password.
    ''' </summary>
    Friend WithEvents cmdCancel As New Button With {.Location = New Point(205, 44), .Size = New Size(75, 24), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Interface Manager Login"
        Me.ClientSize = New Size(292, 80)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.Controls.AddRange(New Control() {lblPassword, txtPassword, cmdOK, cmdCancel})
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' A wrong password keeps the dialog open with its text selected, so typing again replaces
        ' it.
        If Not PasswordMatches(txtPassword.Text) Then
            MsgBox("Invalid password")
            txtPassword.SelectAll()
            txtPassword.Focus()
            Exit Sub
        End If
        ' Only a successful login is written to the audit log.
        Audit.AddLogEntry("", Audit.ObjInterfaceManager, "LOGIN")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hashes are compared, not plain text. With no InterfaceManagerPassword element, the stored
    ''' value is the hash of "", so an empty entry matches and any other entry fails.
    ''' </summary>
    Friend Shared Function PasswordMatches(ByVal password As String) As Boolean
        Dim node As Xml.XmlNode = Config.configFile.SelectSingleNode("/Config/InterfaceManagerPassword")
        Dim storedHash As String = If(node Is Nothing, HashPassword(""), node.InnerText)
        Return storedHash = HashPassword(password)
    End Function

    ''' <summary>
    ''' The hash bytes are turned into Base64 text. The same password always gives the same string,
    ''' which lets PasswordMatches and frmChangePassword compare and store plain strings.
    ''' </summary>
    Friend Shared Function HashPassword(ByVal password As String) As String
        Return Convert.ToBase64String(Crypto.GenerateSHA2Hash(password))
    End Function

End Class
