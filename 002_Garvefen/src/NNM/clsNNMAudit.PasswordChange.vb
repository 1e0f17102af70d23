' Writes a password-change audit row for a staff member.
Namespace NNM

Partial Public Class clsNNMAudit

    Public Shared Sub AuditNNMPasswordChange(ByVal cn As IDbConnection, ByVal description As String, ByVal medStaffID As String)
        ' ListChanges copies the change-triple layout: the description as the name, a single space
        ' as the old value and an empty new value.
        AuditNNMCreateRecord(cn, GenericADO.CnGetTransaction(cn), "SecurityInfo", medStaffID, "MedStaffID: " & medStaffID, medStaffID, UpdateTypeTextChange, description & ListChangesDeliminator & " " & ListChangesDeliminator & ListChangesDeliminator, 0, "", "")
    End Sub

End Class
End Namespace
