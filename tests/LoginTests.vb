Imports System.Reflection
Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' Login through Logins.ValidateLogin and the main window's LoginProcess, on the database that build.sh makes
''' from the shipped schema on the SQL Server stand-in.
''' </summary>
Public Class LoginTests

    ''' <summary>
    ''' SetPassword writes this password for this user, and the tests then log in with the same
    ''' pair.
    ''' </summary>
    Private Const UserID As String = "admin"
    Private Const Password As String = "neonate#7"

    Friend Shared Sub Connect()
        Dim err As String = ""
        Assert.True(ICLADO.CnCreateAndOpen(String.Format("Data Source=127.0.0.1,{0};Initial Catalog={1};User ID=sa;Password=x",
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_PORT"),
                                                        Environment.GetEnvironmentVariable("SQLSTANDIN_DATABASE")), True, err), err)
        NNMConfig.ClearCachedConfiguration()
    End Sub

    ''' <summary>Connects, then logs the user in as the host does once its user has logged in.</summary>
    Friend Shared Sub ConnectAndLogIn(Optional ByVal userID As String = "admin")
        Connect()
        ' InitializeICL runs before SetCurrentUser, the same order the note tests use.
        Dim host As New NNMInterop
        host.InitializeICL()
        host.SetCurrentUser(userID)
    End Sub

    Friend Shared Sub Exec(ByVal sql As String)
        ' A failed setup statement stops the test on that statement.
        Assert.True(ICLADO.ExecNonQuery(sql, True, ""))
    End Sub

    ''' <summary>Runs the action with a timer that closes each message box it shows, and returns their texts.</summary>
    Friend Shared Function ClosingMessageBoxes(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        ' The timer ticks on the UI thread while a message box runs its own message loop. Each
        ' tick joins the texts of a box's controls with spaces and closes the box, which returns
        ' control to the action.
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    Private Shared Sub SetPassword()
        ' A fresh salt is hashed together with the password. The legacy UserPassword is cleared
        ' and the failed-login count, lockout and active flag are reset, so every test starts from
        ' an unlocked account whatever an earlier run left behind.
        Dim salt As String = NNMEncryption.GenerateSalt()
        Exec("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " & GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & Password)) &
             ", UserPassword = NULL, NumberFailedLogins = 0, FirstFailedLoginTime = NULL, LockedOut = 0, ActiveFlag = 1 WHERE MedStaffID = " & GenericADO.SQLStr(UserID))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndCountedThenTheRightOneLogsIn()
        Connect()
        SetPassword()
        ' All three lockout settings are set to 3, so one wrong attempt is counted but does not
        ' lock the account. The cache is cleared so that Logins reads the new values.
        Exec("UPDATE Settings SET CurrentValue = '3' WHERE Setting IN ('LockNFailedAttempts', 'FailedCheckMinutes', 'FailedLockoutMinutes')")
        NNMConfig.ClearCachedConfiguration()
        Try
            Dim ok As Boolean = True
            ' The refused login shows at least one message box, which the closer dismisses and
            ' records.
            Dim shown = ClosingMessageBoxes(Sub() ok = Logins.ValidateLogin(UserID, "wrong", Logins.NNMLoginCallers.LoginScreen))
            Assert.False(ok)
            Assert.NotEmpty(shown)
            Assert.Equal(1, CInt(ICLADO.ExecScalar("SELECT NumberFailedLogins FROM SecurityInfo WHERE MedStaffID = " & GenericADO.SQLStr(UserID))))

            Assert.True(Logins.ValidateLogin(UserID, Password, Logins.NNMLoginCallers.LoginScreen))
            Assert.Equal(UserID, NNMGlobals.CurrentUser.MedicalStaffID)
            ' A successful login sets the failed-login count back to 0.
            Assert.Equal(0, CInt(ICLADO.ExecScalar("SELECT NumberFailedLogins FROM SecurityInfo WHERE MedStaffID = " & GenericADO.SQLStr(UserID))))
        Finally
            ' Runs in Finally so the lockout settings go back to '0' even when an assertion fails,
            ' keeping later logins in this database unaffected.
            Exec("UPDATE Settings SET CurrentValue = '0' WHERE Setting IN ('LockNFailedAttempts', 'FailedCheckMinutes', 'FailedLockoutMinutes')")
            NNMConfig.ClearCachedConfiguration()
        End Try
    End Sub

    Private Shared Function MenuItem(ByVal frm As frmMain, ByVal name As String) As ToolStripMenuItem
        ' Menu items are reached through a property that may be non-public, looked up by its name.
        Return DirectCast(GetType(frmMain).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm), ToolStripMenuItem)
    End Function

    <Fact>
    Public Sub MainWindowLoginProcessLoadsTheReferencesMenu()
        Connect()
        SetPassword()
        Assert.True(Logins.ValidateLogin(UserID, Password, Logins.NNMLoginCallers.LoginScreen))
        ' Leaves exactly one reference source, for the logged-in user's org, so the menu can be
        ' checked for that single entry. Its description becomes the item's text and its location
        ' the item's Tag.
        Exec("DELETE FROM ReferenceSources")
        Exec("INSERT INTO ReferenceSources (ReferenceSourceID, OrgID, ReferenceDescription, ReferenceLocation) VALUES ('NEO', " &
             GenericADO.SQLStr(NNMGlobals.CurrentUser.OrgID) & ", 'Neonatal handbook', 'handbook.pdf')")
        Using frm As New frmMain
            frm.Show()
            ' LoginProcess is non-public and runs after Show, when the window is already up, and
            ' builds the References menu from ReferenceSources.
            GetType(frmMain).GetMethod("LoginProcess", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
            Dim refs = MenuItem(frm, "mnuReferences")
            Assert.True(refs.Enabled)
            Assert.Equal({"Neonatal handbook"}, refs.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
            Assert.Equal("handbook.pdf", refs.DropDownItems(0).Tag)
            Assert.False(MenuItem(frm, "mnuInterface").Enabled)
        End Using
    End Sub

End Class
