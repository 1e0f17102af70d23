' Model classes for user roles and their per-permission rows, plus a COM-visible launcher for the
' role selection form. mdlUserRoleDefinition requires a role name that is unique. It refuses to
' delete RoleID 1 or any role still referenced in SecurityInfo. Its Delete removes the role's
' UserRoleDetails rows before the base delete, inside one transaction. mdlUserRoleDetail keeps its
' owning definition so audit text can show the role name, and it checks the chosen SecurityLevel
' against the privilege it names.
Imports System.Collections.Specialized


Namespace NNM
    Public Class mdlUserRoleDefinition
        Inherits mdlSetupBase

        Public Sub New(ByVal DataSeed As ModelDataSeed)
            MyBase.New(DataSeed)
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean
            If Not MyBase.ValidateEntryForCommit Then
                Return False
            End If

            ' The base checks run first, and the checks stop at the first failure, so each attempt
            ' sets only one error.
            If Not Validate_FieldIsRequired("Name", "Role Name") Then
                Return False
            End If

            If Not Validate_FieldIsUnique("User Role", "Name", "Role Name") Then
                Return False
            End If

            Return True
        End Function

        Public Overrides Function ValidateEntryForDelete() As Boolean
            If Not MyBase.ValidateEntryForDelete() Then Return False


            ' admins can never be deleted
            ' the administrator role is always roleid = 1
            If FieldInt("RoleID") = 1 Then
                SetError(New ErrBase("You can not remove the Administrator Role."))
                Return False
            End If


            'check if string is parsed out into security info object
            Dim mySql As String = "select medStaffID from SecurityInfo where " & _
            " NormalRoleID = " & CStr(FieldInt("RoleID")) & _
            " OR BreakGlassRoleID = " & CStr(FieldInt("RoleID"))

            ' A role counts as in use if it is any user's normal role or break-glass role. The
            ' query returns one row for each such SecurityInfo record.
            Dim myDt As DataTable = Nothing
            ICLADO.CreateAndFillDt(mySql, myDt, Nothing)

            If myDt.Rows.Count > 0 Then
                ' Each matching medStaffID goes on its own tab-indented line, so two assigned
                ' users add two lines after the "Users still assigned:" header.
                Dim I As String = "There are currently users who are assigned to this role.  Please remove all references to this role before deleting a role." & ControlChars.NewLine & ControlChars.NewLine
                I = I & "Users still assigned:" & ControlChars.NewLine & ControlChars.NewLine
                For Each R As DataRow In myDt.Rows
                    I = I & ControlChars.Tab & DbStr(R.Item("medStaffID")) & ControlChars.NewLine
                Next

                SetError(New ErrBase(I))
                Return False
            Else
                Return True
            End If
        End Function

        Public Overrides Function Delete() As Boolean
            Dim myTrans As IDbTransaction = Nothing
            Dim OpenTransChk As Boolean = False

            Call ICLADO.TransOpenChk(OpenTransChk, myTrans)

            ' The detail rows are deleted first, inside myTrans. If the base delete then fails,
            ' the transaction is rolled back with the same flag, so the detail delete is undone.
            ' Otherwise it is committed.
            ICLADO.ExecNonQuery("DELETE FROM UserRoleDetails WHERE RoleID = " & FieldInt("RoleID"), myTrans, "")

            If MyBase.Delete = False Then
                ICLADO.TransRollbackChk(OpenTransChk, myTrans)
                Return False
            Else
                ICLADO.TransCommitChk(OpenTransChk, myTrans)
                Return True
            End If

        End Function

        Public Overrides Function Commit() As Boolean
            MyBase.SetCommonValues()
            ' Common values are set before the commit, and RoleID is passed as the manually
            ' assigned key column.
            Return MyBase.CommitEntryWithManualID("RoleID")
        End Function

    End Class


    Public Class mdlUserRoleDetail
        Inherits mdlSetupBase

        ''' <summary>
        ''' This is set only by the constructor and is read by AuditTableKeyLiteralsOverride for the
        ''' role name, so it must be non-null whenever audit literals are built.
        ''' </summary>
        Private WithEvents UserRoleDefinition As mdlUserRoleDefinition

        Public Overrides ReadOnly Property AuditTableKeyOverride As String
            Get
                ' Role and permission are joined with no separator, so RoleID 3 and PermissionID
                ' "ab" give the key "3ab".
                Return FieldInt("RoleID") & FieldStr("PermissionID")
            End Get
        End Property

        Public Overrides ReadOnly Property AuditTableKeyLiteralsOverride As String
            Get
                Return "RoleID: " & FieldInt("RoleID") & "  Permission ID: " & FieldStr("PermissionID") & _
                    "  Role Name: " & UserRoleDefinition.FieldStr("Name")
            End Get
        End Property

        Public Overrides ReadOnly Property AuditRenamedColumns As StringDictionary
            Get
                Return MyBase.AuditRenamedColumns
            End Get
        End Property

        Public Sub New(ByVal DataSeed As ModelDataSeed, ByVal myDef As mdlUserRoleDefinition)
            MyBase.New(DataSeed)
            UserRoleDefinition = myDef
        End Sub

        Public Overrides Function ValidateEntryForCommit() As Boolean
            If MyBase.ValidateEntryForCommit = False Then
                Return False
            End If

            'p. 209 - validate access levels for the given tab - FA, RO, NA
            Dim myPermission As NNMPrivilegeDefinition = NNMPrivilegeCollection.Privileges(FieldStr("PermissionID").ToLower)

            ' The privilege is looked up by the lowercased PermissionID. Levels map as 4 = full, 1
            ' = read-only and 0 = no access. A level of 2 or 3 matches no branch and passes. For
            ' example, level 4 on a privilege whose AllowFullAccess is False fails, and the
            ' message names its DisplayValue.
            If myPermission.AllowFullAccess = False And FieldInt("SecurityLevel") = 4 Then
                SetError(New ErrBase(myPermission.DisplayValue & " does not allow Full Access"))
                Return False
            ElseIf myPermission.AllowReadOnly = False And FieldInt("SecurityLevel") = 1 Then
                SetError(New ErrBase(myPermission.DisplayValue & " does not allow Read-only Access"))
                Return False
            ElseIf myPermission.AllowNoAccess = False And FieldInt("SecurityLevel") = 0 Then
                SetError(New ErrBase(myPermission.DisplayValue & " does not allow No Access"))
                Return False
            End If

            Return True
        End Function


    End Class


    ''' <summary>
    ''' AutoDual exposes the class to COM clients through a dual interface, and the parameterless
    ''' constructor lets them create it.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
    Public Class frmUserRolesWrap

        Public Sub New()

        End Sub

        Public Sub ShowFrm()
            Try
                ' The dialog opens modally. Any exception goes to GenericErrorPrompt instead of
                ' reaching the caller.
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmUserRoleSelect)
            Catch ex As Exception
                Call GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub

    End Class

End Namespace
