Namespace NNM
Public Module UserRoles
    Public Const NNMAdministrativeRoleID As Integer = 1

    ' replacement for NNMInfantSecurityLevel
    Public Enum NNMPrivilegeSecuirtyLevel
        NoAccessLevel = 0
        ReadOnlyLevel = 1
        ''' <summary>
        ''' Levels are sparse (0, 1 and 4), not consecutive.
        ''' </summary>
        FullAccessLevel = 4
    End Enum

    ' replacement for NNMNppLocationSecurityLevel
    Public Enum NNMPrivilegeItemType
        Reporting = 1
        Clinical = 2
        Master = 3
        Administrative = 4
    End Enum

    ' infant level security
    ' NOT part of the RoleDescription of the UserRole
    Public Enum NNMInfantSecurityLevel
        NotOnService = 1
        ''' <summary>
        ''' These are numbered 1 and 5, independent of NNMPrivilegeSecuirtyLevel.
        ''' </summary>
        OnService = 5
    End Enum

    ''' <summary>Privilege names (the PermissionID of NNMPrivilegeCollection) that forms pass as constants.</summary>
    Public Class PermissLevelName
        Public Const frmTaskView As String = "frmTaskView"
    End Class
End Module

End Namespace
