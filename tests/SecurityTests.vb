Imports System.Reflection
Imports System.Windows.Forms
Imports Garvefen
Imports Garvefen.NNM

''' <summary>
''' Security on the database that build.sh makes from the shipped schema: the forced password change, the idle
''' time the lock screen is timed by, break-glass privileges and the audit-trail integrity check.
''' </summary>
Public Class SecurityTests

    Private Shared Sub LogInAdmin()
        Dim salt As String = NNMEncryption.GenerateSalt()
        LoginTests.Exec("UPDATE SecurityInfo SET Salt = " & GenericADO.SQLStr(salt) & ", PasswordHash = " & GenericADO.SQLStr(NNMEncryption.GeneratePasswordHash(salt & "Secure#26")) &
             ", NumberFailedLogins = 0, LockedOut = 0, LastPasswordSetTime = NULL WHERE MedStaffID = 'admin'")
        Assert.True(Logins.ValidateLogin("admin", "Secure#26", Logins.NNMLoginCallers.LoginScreen))
    End Sub

    ''' <summary>The forced change (an expired password or a reset one) stores the new password by the seeded rules.</summary>
    <Fact>
    Public Sub ForcedPasswordChangeStoresTheNewPassword()
        LoginTests.Connect()
        LogInAdmin()
        Using frm As New frmNewPassword("admin", True)
            Dim accept As MethodInfo = GetType(frmNewPassword).GetMethod("Accept", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim fields = frm.Controls(0).Controls.OfType(Of TextBox)().ToArray()
            fields(1).Text = "Changed#26"
            fields(2).Text = "Changed#26"
            Assert.True(CBool(accept.Invoke(frm, Nothing)))
        End Using
        Assert.True(Logins.ValidateLogin("admin", "Changed#26", Logins.NNMLoginCallers.LockedScreen))
    End Sub

    ''' <summary>The idle time the lock screen's timer reads through user32's GetLastInputInfo, in TickCount's base.</summary>
    <Fact>
    Public Sub IdleTimeIsReadInTheTickCountBase()
        Dim idle As UInt32 = modLockScreen.GetIdleTime(modLockScreen.GetLastInputTick())
        Assert.InRange(CLng(idle), 0L, CLng((Now - Process.GetCurrentProcess().StartTime).TotalMilliseconds) + 60000L)
    End Sub

    ''' <summary>Starting break-glass gives the break-glass role's privileges at once.</summary>
    <Fact>
    Public Sub BreakGlassAppliesTheBreakGlassRole()
        LoginTests.Connect()
        LoginTests.Exec("INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (26, 'AuditIntegrity', 4)")
        LoginTests.Exec("UPDATE SecurityInfo SET NormalRoleID = 25, BreakGlassRoleID = 26 WHERE MedStaffID = 'admin'")
        Try
            LogInAdmin()
            Assert.Equal(UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel, NNMPrivileges.GetNNMPrivilegeLevel("AuditIntegrity"))
            NNMGlobals.CurrentUser.BreakGlassEnabled = True
            Assert.Equal(UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel, NNMPrivileges.GetNNMPrivilegeLevel("AuditIntegrity"))
        Finally
            LoginTests.Exec("UPDATE SecurityInfo SET NormalRoleID = 1, BreakGlassRoleID = NULL WHERE MedStaffID = 'admin'")
            LoginTests.Exec("DELETE FROM UserRoleDetails WHERE RoleID = 26")
        End Try
    End Sub

    ''' <summary>
    ''' Audit integrity enabled by the manager's triggers: a trail row the program writes passes the check, the same
    ''' row changed by SQL afterwards fails it.
    ''' </summary>
    <Fact>
    Public Sub AuditIntegrityPassesTheProgramsRowAndFailsAChangedOne()
        LoginTests.Connect()
        Dim manager As New NNMAuditIntegrityManager()
        Assert.True(manager.EnableAuditIntegrity())
        Try
            clsNNMAudit.AuditNNMCreateRecord(ICLADO.GetConnection(), Nothing, "Infants", "PatientID=26", "26", "admin", "C", "LastName: A -> B", 26, "", "")
            Dim key As Integer = CInt(ICLADO.ExecScalar("SELECT MAX(MyKey) FROM AuditTrail"))
            Assert.True(NNMAuditIntegrity.Validate_AuditTrailHasSeedRecord())
            Assert.True(NNMAuditIntegrity.Validate_AuditTrailRecordCount())
            Assert.Equal(0, NNMAuditIntegrity.GetAuditTrailRecords(key, key, True).Rows.Count)

            LoginTests.Exec("UPDATE AuditTrail SET ListChanges = 'LastName: A -> C' WHERE MyKey = " & key)
            ' Generate List merges both tables' failures into one table.
            Dim failed As New DataTable
            failed.Merge(NNMAuditIntegrity.GetAuditTrailRecords(key, key, True))
            failed.Merge(NNMAuditIntegrity.GetPatientEventsRecords(0, 0, True))
            Assert.Equal(key, CInt(failed.Rows.Cast(Of DataRow).Single()("ID")))
        Finally
            manager.DisableAuditIntegrity()
        End Try
    End Sub

    ''' <summary>
    ''' Audit Trail Integrity's check takes its wait window down at its end while the screen is the active window, as a
    ''' window manager keeps it: Mono refused the wait window's Close then, and it stayed over the results.
    ''' </summary>
    <Fact>
    Public Sub AuditIntegrityCheckLeavesNoWaitWindow()
        LoginTests.Connect()
        LogInAdmin()
        Dim frm As New frmNNMAuditIntegrity
        Dim retrieval = Sub(name As String) GetType(frmNNMAuditIntegrity).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
        AddHandler frm.Shown, Sub()
                                  retrieval("StartRetreival")
                                  SetActiveWindow(frm.Handle)
                                  retrieval("EndRetreival")
                                  SetActiveWindow(IntPtr.Zero)
                                  Assert.False(frm.frmWaitStatus.Visible)
                                  frm.Close()
                              End Sub
        frm.ShowDialog()
    End Sub

    Friend Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XInternAtom Lib "libX11.so.6" (ByVal display As IntPtr, ByVal name As String, ByVal onlyIfExists As Boolean) As IntPtr
    Private Declare Function XChangeProperty Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal prop As IntPtr, ByVal type As IntPtr, ByVal format As Integer, ByVal mode As Integer, ByVal data() As IntPtr, ByVal n As Integer) As Integer
    Friend Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    ''' <summary>Names the active window (type WINDOW) on the root window, as a window manager does.</summary>
    Private Shared Sub SetActiveWindow(ByVal handle As IntPtr)
        Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
        XChangeProperty(display, XDefaultRootWindow(display), XInternAtom(display, "_NET_ACTIVE_WINDOW", False), New IntPtr(33), 32, 0, {handle}, 1)
        XCloseDisplay(display)
    End Sub

    ''' <summary>An added screen is refused, as the first commit's screens are, to a role without its privilege; it opens with it.</summary>
    <Fact>
    Public Sub AddedScreenIsRefusedWithoutItsPrivilege()
        LoginTests.Connect()
        LoginTests.Exec("UPDATE SecurityInfo SET NormalRoleID = 25 WHERE MedStaffID = 'admin'")
        Try
            LogInAdmin()
            Using frm As New frmUserRoleSelect
                Assert.NotEmpty(LoginTests.ClosingMessageBoxes(Sub() frm.Show()))
                Assert.False(frm.Visible)
                Assert.Equal(DialogResult.Abort, frm.DialogResult)
            End Using
            LoginTests.Exec("INSERT INTO UserRoleDetails (RoleID, PermissionID, SecurityLevel) VALUES (25, 'frmResetUserPassword', 4)")
            NNMGlobals.CurrentUser.ReloadUserRoleDetails()
            Using frm As New frmResetUserPassword
                frm.Show()
                Assert.True(frm.Visible)
            End Using
        Finally
            LoginTests.Exec("UPDATE SecurityInfo SET NormalRoleID = 1 WHERE MedStaffID = 'admin'")
            LoginTests.Exec("DELETE FROM UserRoleDetails WHERE RoleID = 25")
        End Try
    End Sub

    ''' <summary>The lock screen, placed at its screen's origin as modLockScreen places it, covers that screen, on top.</summary>
    <Fact>
    Public Sub LockScreenCoversItsScreen()
        Using frm As New frmLockscreen With {.StartPosition = FormStartPosition.Manual, .Location = Screen.PrimaryScreen.WorkingArea.Location}
            frm.Show()
            Assert.Equal(Screen.PrimaryScreen.Bounds, frm.Bounds)
            Assert.True(frm.TopMost)
        End Using
    End Sub

    ''' <summary>
    ''' Maintain Staff Category's unknown-ID refusal leaves the closed dialog owning no message box: finalized
    ''' undisposed with one, it ended NNM (GDI+ InvalidParameter on the finalizer thread).
    ''' </summary>
    <Fact>
    Public Sub ClosedDialogOwnsNoMessageBox()
        LoginTests.Connect()
        LogInAdmin()
        Dim frm As New frmMaintainStaffCategory
        AddHandler frm.Shown, Sub()
                                  frm.Controls.Find("txtStaffID", True)(0).Text = "nobody"
                                  Assert.NotEmpty(LoginTests.ClosingMessageBoxes(Sub() DirectCast(frm.Controls.Find("cmdOK", True)(0), Button).PerformClick()))
                                  frm.Close()
                              End Sub
        frm.ShowDialog()
        Assert.Empty(frm.OwnedForms)
    End Sub

    ''' <summary>
    ''' The staff finder (Maintain Staff Category's Staff ID button and the other screens' staff look-ups) lists the staff
    ''' in its designed grid columns: without them it ended NNM ("No column named MedicalStaffID").
    ''' </summary>
    <Fact>
    Public Sub StaffFinderPicksStaff()
        LoginTests.Connect()
        LogInAdmin()
        Dim frm As New frmNNMMedStaffFindID(New frmNNMMedStaffFindID.MedStaffFindSettings("D", "", True))
        AddHandler frm.Shown, Sub() DirectCast(frm.Controls.Find("cmdSelect", True)(0), Button).PerformClick()
        Assert.Equal(DialogResult.OK, frm.ShowDialog())
        Assert.Contains(frm.FoundUserID, {"admin", "unk"})
    End Sub

    ''' <summary>
    ''' Closed screens are not left to the finalizer, whose Form.Dispose(False) lays out one that owns another with its
    ''' fonts maybe already finalized (GDI+ InvalidParameter ended NNM after Referral Organizations).
    ''' </summary>
    <Fact>
    Public Sub ClosedDialogIsNotLeftToTheFinalizer()
        LoginTests.Connect()
        LogInAdmin()
        Dim laidOut(0) As Boolean
        ShowAndClose(laidOut)
        For i As Integer = 1 To 3
            Application.DoEvents()
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Next
        Assert.False(laidOut(0))
    End Sub

    Private Shared Sub ShowAndClose(ByVal laidOut() As Boolean)
        Dim frm As New frmLongTermProvidersEnterID, over As New frmMaintainStaffCategory
        AddHandler frm.Shown, Sub() frm.Close()
        AddHandler over.Shown, Sub() over.Close()
        frm.ShowDialog()
        over.ShowDialog()
        frm.AddOwnedForm(over)
        AddHandler frm.Layout, Sub() laidOut(0) = True
    End Sub

End Class
