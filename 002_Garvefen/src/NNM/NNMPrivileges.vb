Option Strict On
Option Explicit On

Namespace NNM
Public Class NNMPrivileges
    Public Shared NNMDriverBreakGlassEnabled As Boolean = False

    Private Shared _isBreakGlassEnabledDelegate As IsBreakGlassEnabledDelegate

    Public Delegate Function IsBreakGlassEnabledDelegate() As Boolean


    Public Shared Sub SetIsBreakGlassEnabledDelegateCallback(ByVal value As Integer)
        Try
            _isBreakGlassEnabledDelegate = CType(System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(CType(value, IntPtr), GetType(IsBreakGlassEnabledDelegate)), IsBreakGlassEnabledDelegate)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    ''' <summary>
    ''' Any failure, including the exception for a host with no callback, returns False, so
    ''' emergency access is off unless it is positively reported as on.
    ''' </summary>
    Public Shared Function IsBreakGlassEnabled() As Boolean
        Try

            ' A registered callback takes precedence over the process-name check.
            If _isBreakGlassEnabledDelegate IsNot Nothing Then
                Return _isBreakGlassEnabledDelegate()
            ElseIf InStr(Process.GetCurrentProcess.ProcessName, "nnmdriver", CompareMethod.Text) > 0 Then  'OK - Run nnmdriver for Dev purposes only
                Return NNMDriverBreakGlassEnabled
            Else
                Throw New NotImplementedException("Application does not support the 'is break glass enabled' function.")
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' return the current ability of a user to use a specific function of the system
    ''' </summary>
    ''' <param name="PermissionID">the function to restrict</param>
    ''' <param name="SkipInfantSecurity">skip infant security and return back the function only</param>
    ''' <returns>The security level governing which 'mode' the required program should be</returns>
    ''' <remarks>This version is used for VB6
    ''' only - Duplicate of GetNNMPrivilegeLevel except this includes audit capabilities.  
    ''' </remarks>
    Public Shared Function GetNNMPrivilegeLevelForVB6(ByVal PermissionID As String, ByVal SkipInfantSecurity As Boolean, ByVal DoAudit As Boolean, AuditMultiplePts As Boolean) As UserRoles.NNMPrivilegeSecuirtyLevel
        ' The patient comes from the form wrapper, and auditing only happens when some access was
        ' granted.
        Dim s As UserRoles.NNMPrivilegeSecuirtyLevel = GetSecurityLevel(PermissionID, SkipInfantSecurity, Garvefen.NNM.FormWrapperOnly.modFormWrapper.GetInfant())
        If DoAudit AndAlso s <> UserRoles.NNMPrivilegeSecuirtyLevel.NoAccessLevel Then AuditViewForSecurityCheckVB6(PermissionID, AuditMultiplePts)
        Return s
    End Function

    ''' <summary>
    ''' return the current ability of a user to use a specific function of the system
    ''' </summary>
    ''' <param name="PermissionID">the function to restrict</param>
    ''' <param name="infant">the patient we are currently referencing</param>
    ''' <returns>The security level governing which 'mode' the required program should be</returns>
    ''' <remarks>parameters can vary based on the calling context.  
    ''' In global situations, SKIPinfantSecurity should be true to prevent Garvefen functions from being subverted during non-patient files.    
    ''' An example would be that the user has the Permission to run Integration processes.  In this case, the user should be able to run the module no-matter the current patient's infant-level security.
    ''' </remarks>
    Public Shared Function GetNNMPrivilegeLevel(ByVal PermissionID As String, ByVal infant As NNMInfant) As UserRoles.NNMPrivilegeSecuirtyLevel

        ' Infant security is requested, but a Nothing infant still reduces this to a function-only
        ' check.
        Return GetSecurityLevel(PermissionID, False, infant)

    End Function

    ''' <summary>
    ''' return the current ability of a user to use a specific function of the system
    ''' </summary>
    ''' <param name="PermissionID">the function to restrict</param>
    ''' <returns>The security level governing which 'mode' the required program should be</returns>
    ''' <remarks>This version is used only where no patient is selected
    ''' </remarks>
    Public Shared Function GetNNMPrivilegeLevel(ByVal PermissionID As String) As UserRoles.NNMPrivilegeSecuirtyLevel
        ' The infant defaults to Nothing here, so only function rights or the administrator rule
        ' apply.
        Return GetSecurityLevel(PermissionID, True)
    End Function

    ''' <summary>
    ''' base audit on functional permission and if the record has a success or failiure. 
    ''' </summary>
    ''' <remarks> used for VB6 Purposes only</remarks>
    Private Shared Sub AuditViewForSecurityCheckVB6(ByVal permissionID As String, ByVal auditMultiplePts As Boolean)
        Dim permissionName As String = NNMPrivilegeCollection.FindPermissionName(permissionID)
        ' This indexer throws for an unknown ID; on the path from GetNNMPrivilegeLevelForVB6,
        ' GetSecurityLevel has already confirmed that the key exists.
        Dim doAudit As Boolean = NNMPrivilegeCollection.Privileges(permissionID.ToLower).DoAudit

        If doAudit Then
            ' For multi-patient views, the audit record carries no patient ID.
            If auditMultiplePts Then
                clsNNMAudit.AuditNNMCreateViewRecord(permissionName)
            Else
                clsNNMAudit.AuditNNMCreateViewRecord(Garvefen.NNM.FormWrapperOnly.modFormWrapper.GetInfant().PatientID, permissionName)
            End If
        End If
    End Sub

    Friend Shared Sub DisplayPermissionDenied(permissionID As String)
        MsgBox("You are not authorized to use the " & NNMPrivilegeCollection.FindPermissionName(permissionID) & " feature." & vbCrLf & vbCrLf & "Please contact your administrator for assistance.", MsgBoxStyle.OkOnly, "Permission Denied")
    End Sub

    ''' <summary>
    ''' Determines the type of security level that should be give to the program.  
    ''' </summary>
    ''' <param name="permissionID">the function presently being used</param>
    ''' <param name="SKIPinfantSecurity">a boolean holding if infant level security should be ignored</param>
    ''' <param name="infant">The current Nnminfant that is being used</param>
    ''' <returns>the permission level that will govern how the program should act</returns>
    Private Shared Function GetSecurityLevel(ByVal permissionID As String, ByVal SKIPinfantSecurity As Boolean, Optional ByVal infant As NNMInfant = Nothing) As UserRoles.NNMPrivilegeSecuirtyLevel
        Dim currentSecurityIndex As UserRoles.NNMPrivilegeSecuirtyLevel
        Dim CheckInfantSecurity As Boolean
        Dim infantSecuirtyIndex As UserRoles.NNMInfantSecurityLevel
        Dim userFuncSecurity As UserRoles.NNMPrivilegeSecuirtyLevel

        ' Keys are looked up lowercased, so the dictionary must hold lowercase IDs or every lookup
        ' fails here.
        If NNMPrivilegeCollection.Privileges.ContainsKey(permissionID.ToLower) = False Then 'no entry in the dictionary... throw warning
            Throw New Exception("ERROR: The permission: " & permissionID & " was not found in the permissions dictionary.   This should not have happened.  Please contact Garvefen Technical Support and report this error.")
        End If


        'infant security is verified even in the mobile module
        CheckInfantSecurity = Not SKIPinfantSecurity
        'However.  If infant is nothing, then the infant security isn't check.  (meaning we only check the function security)
        If CheckInfantSecurity AndAlso infant Is Nothing Then CheckInfantSecurity = False


        ' Administrators skip per-function rights entirely: they get full access unless a patient
        ' is being checked and is not on service, in which case they get read-only.
        If NNMGlobals.CurrentUser.IsAdministratorRole Then
            'do special considerations
            If CheckInfantSecurity Then
                If GetCurrentInfantSecurityLevel(infant) = UserRoles.NNMInfantSecurityLevel.OnService Then
                    'administrator, with full access to the infant (patient is patient available)
                    currentSecurityIndex = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
                Else
                    currentSecurityIndex = UserRoles.NNMPrivilegeSecuirtyLevel.ReadOnlyLevel
                End If
            Else
                'special situation if no patient is selected.  Make them full edit, they effectively have full access to everything but patients due to their role.
                'this situation typically happens when they access the db maintenance module
                currentSecurityIndex = UserRoles.NNMPrivilegeSecuirtyLevel.FullAccessLevel
            End If

        Else
            userFuncSecurity = NNMGlobals.CurrentUser.UserSecurityLevelForFunction(permissionID)

            If CheckInfantSecurity Then
                infantSecuirtyIndex = GetCurrentInfantSecurityLevel(infant)
            Else
                infantSecuirtyIndex = UserRoles.NNMInfantSecurityLevel.OnService    'do this so that the result of 'min' will always work
            End If

            'if the secuirty level for the infant (setting currentsecuirty level) is less (more restricted) use that, else, go
            If infantSecuirtyIndex < userFuncSecurity Then
                currentSecurityIndex = CType(infantSecuirtyIndex, UserRoles.NNMPrivilegeSecuirtyLevel)
            Else
                currentSecurityIndex = userFuncSecurity
            End If
        End If

        Return currentSecurityIndex
    End Function

    Private Shared Function GetCurrentInfantSecurityLevel(infant As NNMInfant) As UserRoles.NNMInfantSecurityLevel
        ' Having no active admission is treated the same as being discharged.
        If infant.ActiveAdmission Is Nothing OrElse infant.ActiveAdmission.IsDischarged Then
            Return UserRoles.NNMInfantSecurityLevel.NotOnService
        Else
            Return UserRoles.NNMInfantSecurityLevel.OnService
        End If
    End Function


End Class
End Namespace
