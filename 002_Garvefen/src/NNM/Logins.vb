Imports System.Windows.Forms


Namespace NNM
Public Module Logins

#Region " Public Constants "

  Public Const NNMADMIN_USERID As String = "admin"
  Public Const NNM_PASSWORD_SPECIAL_CHARS As String = "!@#$%^&*()_+-=<>?[]\"
  Public Const NNM_PASSWORD_DISALLOWED_CHARS As String = "`~{}|;:'/,.""" '# Double-double-quote is escaped double-quote, or one double-quote


#End Region


#Region " Private Constants "

  Private ERR_InvalidUserId As New LoginEvent("Invalid User ID or Password.", 2, "Access Denied - No such user in Security Access table")
  Private ERR_InvalidPassword As New LoginEvent("Invalid User ID or Password.", 4, "Access Denied - Invalid Password")
  Private ERR_UserIDNotActive As New LoginEvent("Security access has been deactivated for this User ID.  Login cannot continue.", 5, "Access Denied - Security Access Deactivated")
  Private ERR_MedStaffNotActive As New LoginEvent("This User ID has been deactivated.  Login cannot continue.", 7, "Access Denied - User not Active")
  Private ERR_LockedOut As New LoginEvent("This User ID is temporarily locked out due to the number of failed login attempts.", 10, "Access Denied - User ID locked out.")
  Private ERR_ExceededAttempts As New LoginEvent("This User ID has exceeded the number of allowable failed login attempts.  The User ID will be locked out.", 9, "User ID locked out.  Exceeded allowed failed login attempts.")
  Private ERR_InactiveDaysExceeded As New LoginEvent("Access Denied - User ID deactivated; ID inactive for more than allowed days.", 8, "Access Denied - User ID deactivated; ID inactive for more than allowed days.")

  Private SUC_Login As New LoginEvent("Access Granted", 1, "Access Granted.")

#End Region


#Region " Properties "

  Public ReadOnly Property PasswordsCaseSensitive() As Boolean
    Get
      Return NNMConfig.DBValue("PasswordsCaseSensitive")
    End Get
  End Property


  Private ReadOnly Property LockNFailedAttempts() As Integer
    Get
      Return NNMConfig.DBValue("LockNFailedAttempts")
    End Get
  End Property

  Private ReadOnly Property FailedCheckMinutes() As Integer
    Get
      Return NNMConfig.DBValue("FailedCheckMinutes")
    End Get
  End Property

  Private ReadOnly Property FailedLockoutMinutes() As Integer
    Get
      Return NNMConfig.DBValue("FailedLockoutMinutes")
    End Get
  End Property

#End Region


  ' #############################################
  '    Main
  ' #############################################
  Public Enum NNMLoginCallers
    LockedScreen
    LoginScreen
    NeoData
  End Enum
  Public Function ValidateLogin(ByVal MedicalStaffID As String, ByVal Password As String, ByVal calledFrom As NNMLoginCallers) As Boolean
    '#Overview
    'Runs the login validation that belongs to the screen the login was called from

    Select Case calledFrom
      Case NNMLoginCallers.NeoData
        Return ValidateLoginFromNeoData(MedicalStaffID, Password)
      Case NNMLoginCallers.LockedScreen
        Return ValidateLoginFromLockedScreen(MedicalStaffID, Password)
      Case NNMLoginCallers.LoginScreen
        Return ValidateLoginFromNNMLoginScreen(MedicalStaffID, Password)
    End Select
  End Function

  Private Function ValidateLoginFromNeoData(ByVal MedicalStaffID As String, ByVal Password As String) As Boolean
    Dim user As NNMUser = Nothing
    Dim Err As LoginEvent = Nothing

    If LoginsDisabled(MedicalStaffID) Then
      ShowMessageTopmost("Login has been disabled for all users except the admin User ID.", "Logins Disabled")
      Return False
    End If

    If Not ValidUserID(MedicalStaffID, user, Err) Then
      Err.Log(MedicalStaffID)
      Err.Show()
      Return False
    End If

    If Not UserIDActive(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    If MultiLoginProblem(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    NNMGlobals.CurrentUser = user

    '#Insert the row in ActiveLogins table
    If NNMConfig.DBValue("AllowOneLogin") Then
      ICLADO.ExecNonQuery("Insert into ActiveLogins (orgid, userid, LoginTime, ComputerName) values(" & GenericADO.SQLStr(user.OrgID) & ", " & GenericADO.SQLStr(user.MedicalStaffID) & ", dbo.ISOGetDate(), " & GenericADO.SQLStr(Environment.MachineName.ToLower) & ")", "")
    End If

    Err = SUC_Login
    Err.Log(user)
    Return True
  End Function

  Private Function ValidateLoginFromLockedScreen(ByVal MedicalStaffID As String, ByVal Password As String) As Boolean

    '#Overview
    '[1]  Check whether Logins are Disabled for the user [If so close the system].
    '[2]  Check the user ID exists.
    '[3]  Check the User is Locked out or not.
    '[4]  Check the password is correct or not.
    '[5]  Clear the failed login count.
    '[6]  Check the user ID is active or not.
    'Returns True if the login is successful
    Dim user As NNMUser = Nothing
    Dim Err As LoginEvent = Nothing
    If LoginsDisabled(MedicalStaffID) Then
      ShowMessageTopmost("Logins have been disabled for all users except the admin User ID.  The system will now be closed.", "Auto Logout")
      NNMMisc.QuitNNM()
    End If

    If Not ValidUserID(MedicalStaffID, user, Err) Then
      Err.Log(MedicalStaffID)
      Err.Show()
      Return False
    End If

    If IDLockedOut(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    If Not ValidPassword(Password, user, Err) Then
      Err.Log(user)
      UpdateFailedLoginCount(user)
      Err.Show()
      If Not WithinFailedLoginLimit(user, Err) Then
        Err.Log(user)
        LockoutUser(user)
        Err.Show()
      End If
      Return False
    End If
    ClearFailedAttempts(user)

    If Not UserIDActive(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    Return True

  End Function

  Private Function ValidateLoginFromNNMLoginScreen(ByVal MedicalStaffID As String, ByVal Password As String) As Boolean

    '#Overview
    'The authentication will be performed in steps indicated below.
    'Each failed step logs its event and shows its message to the user.

    '[1]  Check whether logins are disabled for all users but admin.
    '[2]  Load the User object from the database in memory.
    '[3]  Deactivate the user ID if it has been inactive for more than the allowed days.
    '[4]  Deny login while the user ID is locked out.
    '[5]  Check the password; count failed attempts and lock out the user when the limit is reached.
    '[6]  Force a new password if it is the same as the user ID, then clear the failed attempts.
    '[7]  Check the ActiveFlag of SecurityInfo, then the ActiveFlag of MedStaff.
    '[8]  Force a new password when it has expired, or warn when it will expire soon.
    '[9]  Check Single Login Limitations.
    '[10] Update the user's login time, register the active login and log the successful login.
    'Returns True if the login is successful

    Dim user As NNMUser = Nothing
    Dim Err As LoginEvent = Nothing

    If LoginsDisabled(MedicalStaffID) Then
      ShowMessageTopmost("Login has been disabled for all users except the admin User ID.", "Logins Disabled")
      Return False
    End If

    If Not ValidUserID(MedicalStaffID, user, Err) Then
      Err.Log(MedicalStaffID)
      Err.Show()
      Return False
    End If

    If IsEmergencyPassword(Password) AndAlso MedicalStaffID.ToLower = NNMADMIN_USERID.ToLower Then
      user.IsUsingEmergencyPassword = True
    End If

    If InactiveDaysExceeded(user, Err) Then
      Err.Log(MedicalStaffID)
      Err.Show()
      Return False
    End If

    If IDLockedOut(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    If Not ValidPassword(Password, user, Err) Then
      Err.Log(user)
      UpdateFailedLoginCount(user)
      Err.Show()
      If Not WithinFailedLoginLimit(user, Err) Then
        Err.Log(user)
        LockoutUser(user)
        Err.Show()
      End If
      Return False
    End If
    ForceNewPasswordIfSameAsUsername(user, Password)
    ClearFailedAttempts(user)

    If Not UserIDActive(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    If PasswordExpired(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    If MultiLoginProblem(user, Err) Then
      Err.Log(user)
      Err.Show()
      Return False
    End If

    ' # If we get here then there were no problems with logging in.
    ' # Update the time of the last successful login.

    ICLADO.ExecNonQuery("UPDATE SecurityInfo " & _
                     "set LastSuccessfulLoginTime = dbo.ISOGetDate(), " & _
                     "FirstFailedLoginTime = NULL, " & _
                     "NumberFailedLogins = 0 " & _
                 "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")

    user.Reload()  '# Load whatever updates were made to the user

    NNMGlobals.CurrentUser = user

    '#Insert the row in ActiveLogins table
    If NNMConfig.DBValue("AllowOneLogin") Then
      ICLADO.ExecNonQuery("Insert into ActiveLogins (orgid, userid, LoginTime, ComputerName) values(" & _
         GenericADO.SQLStr(user.OrgID) & ", " & _
         GenericADO.SQLStr(user.MedicalStaffID) & ", " & _
         "dbo.ISOGetDate(), " & _
         GenericADO.SQLStr(Environment.MachineName.ToLower) & _
         ")", "")
    End If

    Err = SUC_Login
    Err.Log(user)

    Return True
  End Function

  Private Function InactiveDaysExceeded(ByRef user As NNMUser, ByRef Err As LoginEvent) As Boolean
    Dim InactiveDay As Integer
    InactiveDay = GenericADO.DbInt(NNMConfig.DBValue("UserInactiveDays"))

    Err = Nothing

    ' # Emergency credentials bypass the inactive days check
    If user.IsUsingEmergencyCredentials Then
      Return False
    ElseIf InactiveDay = 0 Then

      ' # Inactive days check not used
      Return False
    ElseIf user.LastSuccessfulLoginTime Is Nothing Then  ' # if lastsuccessfulLoginTime is null. 
      '# No successful login yet, nothing to check

      Return False
    ElseIf DateDiff(DateInterval.Day, user.LastSuccessfulLoginTime.Value, ICLADO.SQLServerDateTime()) > InactiveDay Then
      ' # This user has exceeded inactive days.  Disable login and show message

      ICLADO.ExecNonQuery("Update SecurityInfo SET " & _
                      "ActiveFlag = 0, " & _
                      "LastSuccessfulLoginTime = NULL " & _
                   "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")

      Err = ERR_InactiveDaysExceeded
      Return True
    End If

    '# If we get here, then the user has not exceeded inactive days
    Return False
  End Function

  Private Function LoginsDisabled(ByVal userID As String) As Boolean
    If NNMConfig.DBValue("DisableUsers") AndAlso userID.ToLower <> NNMADMIN_USERID.ToLower Then
      Return True
    Else
      Return False
    End If
  End Function

  Private Function ValidUserID(ByVal userID As String, ByRef user As NNMUser, ByRef Err As LoginEvent) As Boolean
    Err = Nothing
    Try
      user = New NNMUser(userID)
    Catch ae As ArgumentNullException
      Err = ERR_InvalidUserId
      Return False
    End Try

    Return True
  End Function

  Private Function ValidPassword(ByVal Password As String, ByVal user As NNMUser, ByRef err As LoginEvent) As Boolean
    err = Nothing

    If user.IsUsingEmergencyUserID AndAlso IsEmergencyPassword(Password) Then
        Return True
    End If

    If Not PasswordsCaseSensitive Then
      Password = LCase(Password)
    End If

    If user.V8UserPassword <> "" Then
        If user.V8UserPassword <> NNMEncryption.Encrypt_String_VB6_Implementation(Password) Then
          err = ERR_InvalidPassword
          Return False
        Else
            ' # The password matches the VB6 existing password.  Convert to hash & clear out password var

            Dim salt As String = NNMEncryption.GenerateSalt()
            Dim PasswordHash As String = NNMEncryption.GeneratePasswordHash(salt & Password)

            ICLADO.ExecNonQuery(" UPDATE SecurityInfo " & _
                  "SET " & _
                    "Salt = " & GenericADO.SQLStr(salt) & ", " & _
                    "PasswordHash = " & GenericADO.SQLStr(PasswordHash) & ", " & _
                    "UserPassword = NULL " & _
                 "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")
            user.Reload()
            Return True
        End If
      End If

      ' # If we get here then we are using the password hash version.  Hash password and compare
        If NNMEncryption.GeneratePasswordHash(user.Salt & Password) <> user.PasswordHash Then

          err = ERR_InvalidPassword
          Return False

        End If

        Return True
    

  End Function

  Private Sub UpdateFailedLoginCount(ByVal user As NNMUser)
    If LockNFailedAttempts <= 0 Or FailedCheckMinutes <= 0 Or FailedLockoutMinutes <= 0 Then
      Return  ' # Failed attempts lockout not used.
    End If

    If user.FirstFailedLoginTime IsNot Nothing Then
      ' # If we are still within the Failed check window, simply increment the count

      If (ICLADO.SQLServerDateTime() - user.FirstFailedLoginTime.Value).TotalMinutes < FailedCheckMinutes Then
        ' # Increment the failed login count

        ICLADO.ExecNonQuery("Update SecurityInfo " & _
                      "SET NumberFailedLogins = NumberFailedLogins + 1 " & _
                     "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")
      Else

        ' # Reset the count & first failed login timestamp
        ICLADO.ExecNonQuery("Update SecurityInfo " & _
                      "SET NumberFailedLogins = 1, " & _
                          "FirstFailedLoginTime = dbo.ISOGetDate() " & _
                     "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")
      End If

    Else

      ' # No failed logins have occured yet.  Initialize count and timestamp of first
      ICLADO.ExecNonQuery("Update SecurityInfo " & _
                    "SET NumberFailedLogins = 1, " & _
                        "FirstFailedLoginTime = dbo.ISOGetDate() " & _
                   "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")

    End If


    ' # Reload the user object so it reflects the current data
    user.Reload()

  End Sub

  ' Determine if user is within failed login limits by comparing count to allowed
  Private Function WithinFailedLoginLimit(ByVal user As NNMUser, ByRef err As LoginEvent) As Boolean

    If LockNFailedAttempts <= 0 Or FailedCheckMinutes <= 0 Or FailedLockoutMinutes <= 0 Then
      Return True  ' # Failed attempts lockout not used.
    End If

    If user.NumberFailedLogins >= LockNFailedAttempts Then
      err = ERR_ExceededAttempts

      Return False  ' # User is not within allowed count
    End If

    ' # We currently have failedAttemptCount < configured allowed value
    Return True
  End Function

  Private Sub LockoutUser(ByVal user As NNMUser)
    ' # locks the user out.  This should be called when we have exceeded the number of allowed
    ' # user failed logins.

    ICLADO.ExecNonQuery("Update SecurityInfo " & _
                    "SET LockedOut = 1, " & _
                        "LockoutTime = dbo.ISOGetDate() " & _
                 "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")

  End Sub


  ' Clear out LockedOut flag, lockout time and failed attempt count
  Private Sub ClearFailedAttempts(ByVal user As NNMUser)
    ' # Reset user lockout, this indicates to the system that the user is no longer
    ' #   locked out by failed logins.

    ICLADO.ExecNonQuery("Update SecurityInfo " & _
                   "SET LockedOut = 0, " & _
                       "LockoutTime = NULL, " & _
                       "NumberFailedLogins = 0 " & _
                 "WHERE MedStaffID = " & GenericADO.SQLStr(user.MedicalStaffID), "")

  End Sub

  Private Function IDLockedOut(ByVal user As NNMUser, ByRef err As LoginEvent) As Boolean
    ' # Returns True and sets err while the lockout time has not yet passed;
    '# otherwise, depending on whether (current time - lockout) < lockout minutes
    '#   Return True or False

    err = Nothing
    If user.IsUsingEmergencyCredentials Then
      Return False
    End If

    If user.LockedOut Then

      If (ICLADO.SQLServerDateTime() - user.LockoutTime.Value).TotalMinutes < FailedLockoutMinutes Then
        err = ERR_LockedOut
        Return True
      Else
        Return False
      End If
    Else
      Return False
    End If

  End Function

  Private Function UserIDActive(ByVal user As NNMUser, ByRef err As LoginEvent) As Boolean

    err = Nothing
    If user.IsUsingEmergencyCredentials Then
      Return True
    End If

    If Not user.ActiveFlagSecurityInfo Then
      err = ERR_UserIDNotActive
      Return False
    End If

    If Not user.ActiveFlagMedStaff Then
      err = ERR_MedStaffNotActive
      Return False
    End If

    Return True

  End Function

  Public Function IsEmergencyPassword(ByVal password As String) As Boolean
    Dim strNow As Date = Now.Date
    Dim strone As Date = Now.Date.AddDays((2345 * -1))

    Dim s As String = ""
    s = strNow.ToString("MM")
    s = s & strone.ToString("MM")
    s = s & strNow.ToString("yy")
    s = s & strNow.ToString("yy")
    s = s & strNow.ToString("dd")
    s = s & strone.ToString("dd")

    If password = s Then
      Return True
    Else
      Return False
    End If
  End Function

  Private Function PasswordExpired(ByRef user As NNMUser, ByRef err As LoginEvent) As Boolean

    Dim maxPasswordDays As Integer = GenericADO.DbInt(NNMConfig.DBValue("MaxPasswordDays"))

    ' # Assume no error occured; check for password expired message
    err = Nothing

    ' # Emergency credentials bypass password expiration
    If user.IsUsingEmergencyCredentials Then
      Return False
    End If

    ' # If we don't expire passwords then do nothing.  Ok to proceed.
    If Not maxPasswordDays > 0 Then
      Return False  ' # Password expiration not used.
    End If

    If user.LastPasswordSetTime Is Nothing Then

      ' # If we don't have a last password set time then do nothing.  OK to proceed.
      Return False
    End If


    ' # We don't care about the time part of the dates.  Only date, so set date to midnight time
    Dim curDate As DateTime = (CType(ICLADO.SQLServerDateTime(), DateTime)).Date


    If DateDiff(DateInterval.Day, user.LastPasswordSetTime.Value.Date, curDate) > maxPasswordDays Then
      ' # Password is expired.  Force user to change Password, then allow login
      ShowMessageTopmost("Your password has expired.  Please enter a new password.", "Expired")
      Using frm As New frmNewPassword(user.MedicalStaffID, True)
        frm.ShowDialog()
      End Using
      Return False

    Else


      ' # If Password will expire in coming days then perform warning
      'Message you expire today, tomorrow or in how many days
      Dim dtmExpire As Date = user.LastPasswordSetTime.Value.Date.AddDays(maxPasswordDays)
      Select Case DateDiff(DateInterval.Day, curDate, dtmExpire)
        Case 0
          ShowMessageTopmost("Password will expire today.", "Warning Message")
        Case 1
          ShowMessageTopmost("Password will expire tomorrow.", "Warning Message")
        Case 2 To 8
          ShowMessageTopmost("Password will expire in " & DateDiff(DateInterval.Day, curDate, dtmExpire) & " days.", "Warning Message")
      End Select
      Return False
    End If
  End Function


  Private Function MultiLoginProblem(ByRef user As NNMUser, ByRef err As LoginEvent) As Boolean

    ' # If single login is not required, there is no problem. Otherwise,
    ' # if there is no active login for the user then continue;
    ' # if there is an active login on another computer then login cannot proceed,
    ' # if it is on this computer then delete it and continue.
    err = Nothing
    If user.IsUsingEmergencyCredentials Then
        Return False
    End If

    ' # If AllowOneLogin is not set in SystemConfig then this has no effect
    If GenericADO.DbBool(NNMConfig.DBValue("AllowOneLogin")) = False Then
        Return False
    End If

    Dim dt As DataTable = Nothing
    Dim sql As String

    sql = "SELECT " _
             & "* " _
          & "FROM " _
             & "ActiveLogins " _
          & "WHERE " _
             & "OrgID = " & GenericADO.SQLStr(user.OrgID) & " " _
             & "AND UserID = " & GenericADO.SQLStr(user.MedicalStaffID)

    ICLADO.CreateAndFillDt(sql, dt, Nothing)

    If dt.Rows.Count = 0 Then
        Return False  ' # No rows means no problem
    End If

    '# If we get here then there were rows in dt; if the computer name is NOT same as THIS
    '# computer we are logging into then we have a problem, login can not proceed.
    If GenericADO.DbStr(dt.Rows(0).Item("ComputerName")).ToLower <> Environment.MachineName.ToLower() Then
      err = New LoginEvent("This User ID is already logged into the computer named " & GenericADO.DbStr(dt.Rows(0).Item("ComputerName")).ToLower & ".  Login cannot proceed on this computer.", 11, "Access Denied - User already logged into computer '" & GenericADO.DbStr(dt.Rows(0).Item("ComputerName")) & "'")
      Return True
    End If

    '# If we get here then that means there were rows in the ActiveLogins table for this THIS computer;
    '#  Even though this computer has an active login for this user, we ignore it and delete it anyway, and
    '#    proceed with this login; it will re-insert a new active login
    ICLADO.ExecNonQuery("DELETE FROM " _
                    & " ActiveLogins " _
                 & "WHERE " _
                    & "OrgID = " & GenericADO.SQLStr(user.OrgID) & " " _
                    & "AND UserID = " & GenericADO.SQLStr(user.MedicalStaffID), "")
    Return False
  End Function

  '###############################################################
  Private Sub ForceNewPasswordIfSameAsUsername(ByRef User As NNMUser, password As String)
    Dim MaxPasswordLength As Integer

    '# Some user ID's are longer than MaxPasswordLength (15).  Compare only that many characters.

    MaxPasswordLength = NNMConfig.NNMConfigItem("MaxPasswordLength")
    If MaxPasswordLength = 0 Then
        MaxPasswordLength = 15
    End If

    If User.MedicalStaffID.Substring(0, Math.Min(User.MedicalStaffID.Length, MaxPasswordLength)).ToLower = password.ToLower Then

      If User.MedicalStaffID.ToLower = password.ToLower Then
        ShowMessageTopmost("Your password is currently the same as your UserID.  Please enter a new password", "Change Password")
      Else
        ShowMessageTopmost("Your password is too similar to your UserID.  Please enter a new password", "Change Password")
      End If

      Using nPswd As New frmNewPassword(User.MedicalStaffID, True)
        nPswd.ShowDialog()
      End Using

    End If
  End Sub

  Public Sub ResetPassword(medStaffID As String)
    '# Reset ' set password to USERID
    Dim MaxPasswordLength As Integer

    MaxPasswordLength = NNMConfig.NNMConfigItem("MaxPasswordLength")
    If MaxPasswordLength = 0 Then
        MaxPasswordLength = 15
    End If

    Dim password As String = medStaffID.Substring(0, Math.Min(medStaffID.Length, MaxPasswordLength))
    Dim Cn As IDbTransaction = ICLADO.CnBeginTransaction()

    ' # Now reset password to the password.  Create salt and hash

    Dim salt As String = NNMEncryption.GenerateSalt()
    Dim PasswordHash As String = NNMEncryption.GeneratePasswordHash(salt & LCase(password))
    '# reset UserPassword to NULL also

    ICLADO.ExecNonQuery(" update securityinfo " & _
               "set " & _
                "salt = " & GenericADO.SQLStr(salt) & ", " & _
                "passwordhash = " & GenericADO.SQLStr(PasswordHash) & ", " & _
                "userpassword = null " & _
             "where " & _
                "medstaffid = " & GenericADO.SQLStr(medStaffID), Cn, "")
    clsNNMAudit.AuditNNMPasswordChange(ICLADO.GetConnection(), "user changed login password.", medStaffID)

    Cn.Commit()
  End Sub

  Private Sub ShowMessageTopmost(ByVal messageText As String, title As String)
    ' # Build form so we can set as topmost and have messagebox pop in front of it
    Dim frm As New Form() With {.TopMost = True}
    MessageBox.Show(frm, messageText, title, MessageBoxButtons.OK)
    frm.Dispose()
  End Sub


End Module
End Namespace
