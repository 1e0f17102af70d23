Namespace NNM
''' <summary>
''' User role setup: the roles (UserRoleDefinitions) in a grid; Privileges opens the selected role's privilege
''' rows (UserRoleDetails: PermissionID and SecurityLevel) in a grid of their own.
''' </summary>
Public Class frmUserRoleSelect
    Inherits frmCodeListEditor

    Friend ReadOnly cmdPrivileges As New Button With {.Text = "Privileges"}

    Public Sub New()
        MyBase.New("UserRoleDefinitions", "RoleID", "User Role Setup")
        PermissionID = "frmUserRoleSelect"
        cmdNew.Parent.Controls.Add(cmdPrivileges)
        AddHandler cmdPrivileges.Click, Sub() ShowPrivileges()
    End Sub

    Private Sub ShowPrivileges()
        If grdList.CurrentRow Is Nothing Then Exit Sub
        Dim row As DataRow = DirectCast(grdList.CurrentRow.DataBoundItem, DataRowView).Row
        If row.RowState = DataRowState.Added Then
            MsgBox("Save the new role first.", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Using f As New frmCodeListEditor("UserRoleDetails", "PermissionID", "Privileges of " & GenericADO.DbStr(row("Name")), "RoleID", row("RoleID"))
            f.ShowDialog(Me)
        End Using
        If NNMGlobals.CurrentUser IsNot Nothing Then NNMGlobals.CurrentUser.ReloadUserRoleDetails()
    End Sub
End Class
End Namespace
