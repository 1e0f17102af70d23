Namespace NNM

''' <summary>
''' Sets a user's login password: the new one twice (and the old one unless the change is forced). It is stored
''' as a salted hash, as Logins.ResetPassword stores it, with LastPasswordSetTime set.
''' </summary>
Public Class frmNewPassword
    Inherits frmPromptForm

    Private ReadOnly _medStaffID As String
    Private ReadOnly _forceChange As Boolean
    Friend ReadOnly txtOldPassword As TextBox
    Friend ReadOnly txtNewPassword As TextBox
    Friend ReadOnly txtConfirmPassword As TextBox

    Public Sub New(ByVal medStaffID As String, ByVal forceChange As Boolean)
        MyBase.New("Change Password")
        _medStaffID = medStaffID
        _forceChange = forceChange
        AddText("User ID: " & medStaffID)
        txtOldPassword = AddField("Current password", True)
        txtOldPassword.Enabled = Not forceChange
        txtNewPassword = AddField("New password", True)
        txtConfirmPassword = AddField("Confirm new password", True)
        cmdCancel.Enabled = Not forceChange
        ControlBox = Not forceChange
    End Sub

    Protected Overrides Function Accept() As Boolean
        Dim pw As String = txtNewPassword.Text
        ' The rules Logins holds: at most MaxPasswordLength characters (15 when unset), none of the disallowed
        ' characters, and not the user ID as ForceNewPasswordIfSameAsUsername compares it.
        Dim maxLength As Integer = GenericADO.DbInt(NNMConfig.NNMConfigItem("MaxPasswordLength"))
        If maxLength = 0 Then maxLength = 15
        Dim msg As String = ""
        If Not _forceChange AndAlso Not Logins.ValidateLogin(_medStaffID, txtOldPassword.Text, Logins.NNMLoginCallers.LockedScreen) Then
            Return False
        ElseIf pw = "" OrElse pw.Length > maxLength Then
            msg = "The new password must have 1 to " & maxLength & " characters."
        ElseIf pw.IndexOfAny(Logins.NNM_PASSWORD_DISALLOWED_CHARS.ToCharArray()) >= 0 Then
            msg = "The new password cannot contain any of " & Logins.NNM_PASSWORD_DISALLOWED_CHARS
        ElseIf pw <> txtConfirmPassword.Text Then
            msg = "The new password and its confirmation differ."
        ElseIf LCase(pw) = LCase(_medStaffID.Substring(0, Math.Min(_medStaffID.Length, maxLength))) Then
            msg = "The new password cannot be the user ID."
        End If
        If msg <> "" Then
            MsgBox(msg, MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        If Not Logins.PasswordsCaseSensitive Then pw = LCase(pw)
        Dim salt As String = NNMEncryption.GenerateSalt()
        frmCodeListEditor.ParamCommand("UPDATE SecurityInfo SET Salt = @p0, PasswordHash = @p1, UserPassword = NULL, LastPasswordSetTime = dbo.ISOGetDate() WHERE MedStaffID = @p2",
                                       salt, NNMEncryption.GeneratePasswordHash(salt & pw), _medStaffID).ExecuteNonQuery()
        clsNNMAudit.AuditNNMPasswordChange(ICLADO.GetConnection(), "user changed login password.", _medStaffID)
        Return True
    End Function
End Class

''' <summary>Resets another user's password to the user ID (Logins.ResetPassword).</summary>
Public Class frmResetUserPassword
    Inherits frmPromptForm

    Friend ReadOnly txtStaffID As TextBox

    Public Sub New()
        MyBase.New("Reset User Password")
        PermissionID = "frmResetUserPassword"
        txtStaffID = AddField("User ID")
    End Sub

    Protected Overrides Function Accept() As Boolean
        Dim id As String = Trim(txtStaffID.Text)
        If GenericADO.DbStr(frmCodeListEditor.ParamCommand("SELECT MedStaffID FROM SecurityInfo WHERE MedStaffID = @p0", id).ExecuteScalar()) = "" Then
            MsgBox("No user has the ID " & id & ".", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        Logins.ResetPassword(id)
        MsgBox("The password of " & id & " is now the user ID.", MsgBoxStyle.Information, Text)
        Return True
    End Function
End Class

''' <summary>
''' The screen shown on every monitor after idle time: placed by modLockScreen at its screen's origin, it covers that
''' screen, on top, with the prompt in its middle. The logged-in user's password (checked as Logins does for a locked
''' screen) closes all of them through modLockScreen.CloseLockScreens.
''' </summary>
Public Class frmLockscreen
    Inherits frmPromptForm

    Friend ReadOnly txtPassword As TextBox

    Public Sub New()
        MyBase.New("NNM Locked")
        TopMost = True
        ControlBox = False
        AutoSize = False
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        Panel.Dock = DockStyle.None
        AddText("This workstation is locked. User ID: " & If(NNMGlobals.CurrentUser Is Nothing, "", NNMGlobals.CurrentUser.MedicalStaffID))
        txtPassword = AddField("Password", True)
        ' Shown from the idle timer's thread, whose DoEvents loop gives the form no dialog keys: Enter is taken here.
        AddHandler txtPassword.KeyDown, Sub(sender, e) If e.KeyCode = Keys.Enter Then cmdOK.PerformClick()
        cmdCancel.Visible = False
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Bounds = Screen.FromPoint(Location).Bounds
        Dim prompt As Size = Panel.PreferredSize
        Panel.Bounds = New Rectangle((ClientSize.Width - prompt.Width) \ 2, (ClientSize.Height - prompt.Height) \ 2, prompt.Width, prompt.Height)
    End Sub

    Protected Overrides Function Accept() As Boolean
        If Logins.ValidateLogin(NNMGlobals.CurrentUser.MedicalStaffID, txtPassword.Text, Logins.NNMLoginCallers.LockedScreen) Then
            modLockScreen.CloseLockScreens()
            Return True
        End If
        txtPassword.Text = ""
        txtPassword.Focus()
        Return False
    End Function
End Class

''' <summary>
''' Starts break-glass privileges for the logged-in user: the password again and a reason, then the user's
''' break-glass role applies (NNMUser.BreakGlassEnabled) and the start is logged in SystemUserActivityLog.
''' </summary>
Public Class frmBreakGlass
    Inherits frmPromptForm

    Friend ReadOnly txtPassword As TextBox
    Friend ReadOnly txtReason As TextBox

    Public Sub New()
        MyBase.New("Initiate BreakGlass Privileges")
        txtPassword = AddField("Password", True)
        txtReason = AddField("Reason")
    End Sub

    Protected Overrides Function Accept() As Boolean
        If Trim(txtReason.Text) = "" Then
            MsgBox("Enter the reason for break-glass access.", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        If Not Logins.ValidateLogin(NNMGlobals.CurrentUser.MedicalStaffID, txtPassword.Text, Logins.NNMLoginCallers.LockedScreen) Then Return False
        NNMGlobals.CurrentUser.BreakGlassEnabled = True
        frmCodeListEditor.ParamCommand("INSERT INTO SystemUserActivityLog (UserID, ActivityDateTime, UserSystemActivity, UserSystemActivityCode) VALUES (@p0, dbo.ISOGetDate(), @p1, 15)",
                                       NNMGlobals.CurrentUser.MedicalStaffID, "BreakGlass Privileges Initiated: " & Trim(txtReason.Text)).ExecuteNonQuery()
        Return True
    End Function
End Class

''' <summary>The SQL Processor's login: a user ID and password checked as the NNM login screen checks them.</summary>
Public Class frmSQLProcessorLogin
    Inherits frmPromptForm

    Friend ReadOnly txtUserID As TextBox
    Friend ReadOnly txtPassword As TextBox

    Public Sub New()
        MyBase.New("SQL Processor Login")
        txtUserID = AddField("User ID")
        txtPassword = AddField("Password", True)
        AddHandler cmdCancel.Click, Sub() Close()
    End Sub

    Protected Overrides Function Accept() As Boolean
        If Logins.ValidateLogin(Trim(txtUserID.Text), txtPassword.Text, Logins.NNMLoginCallers.LoginScreen) Then
            DialogResult = DialogResult.OK
            Close()
            Return True
        End If
        Return False
    End Function
End Class

''' <summary>Answers a support challenge (Crypto.ResponseFromChallenge); it makes no licence key.</summary>
Public Class frmSupportKeyGen
    Inherits frmPromptForm

    Friend ReadOnly txtChallenge As TextBox
    Friend ReadOnly txtResponse As TextBox

    Public Sub New()
        MyBase.New("Support Challenge")
        txtChallenge = AddField("Challenge")
        txtChallenge.Text = Crypto.GetNewChallenge()
        txtResponse = AddField("Response")
        txtResponse.ReadOnly = True
        cmdOK.Text = "Respond"
    End Sub

    Protected Overrides Function Accept() As Boolean
        txtResponse.Text = Crypto.ResponseFromChallenge(Trim(txtChallenge.Text))
        Return False
    End Function
End Class

''' <summary>The database server's date and time beside this workstation's.</summary>
Public Class frmServerDateTime
    Inherits frmPromptForm

    Public Sub New()
        MyBase.New("Database Server Date and Time")
        AddText("Database server: " & ICLADO.SQLServerDateTime().ToString("G"))
        AddText("This workstation: " & Now.ToString("G"))
        cmdCancel.Visible = False
    End Sub

    Protected Overrides Function Accept() As Boolean
        Return True
    End Function
End Class

''' <summary>The program's name and version.</summary>
Public Class frmAbout
    Inherits frmPromptForm

    Public Sub New()
        MyBase.New("About NNM")
        AddText("Neonatal Notes Manager")
        AddText("Version " & GetType(frmAbout).Assembly.GetName().Version.ToString())
        cmdCancel.Visible = False
    End Sub

    Protected Overrides Function Accept() As Boolean
        Return True
    End Function
End Class

End Namespace
