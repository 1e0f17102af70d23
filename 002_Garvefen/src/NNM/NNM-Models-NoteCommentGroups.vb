' Defines the model and list pair for note comment groups. The list's constructor picks one of two
' filters. It returns either the groups flagged for all users or the groups owned by the current
' medical staff member. Each returned row is wrapped as a model over the list's data adapter.
Namespace NNM
Public Class mdlNoteCommentGroups
    Inherits mdlBase

    Public Sub New(ByVal Da As Common.DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Da, Dr)
    End Sub
    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub
End Class
' ----------------------------------------------------------------------
Public Class mstNoteCommentGroups
    Inherits mstBase

    Public Sub New(ByVal ForAll As Boolean)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID)
        Dim Sql As String = "SELECT * FROM NoteCommentGroups"
        ' With ForAll True, any nonzero AllUsers value selects a row, and owner is not checked.
        ' With ForAll False, only rows whose UserID matches the current staff ID are returned, so
        ' the two lists can overlap or miss rows.
        If ForAll Then
            Sql &= " WHERE AllUsers <> 0"
        Else
            Sql = Sql & " WHERE UserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID)
        End If
        SelectQuery = Sql

    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlNoteCommentGroups(Me.DataAdapter, Dr)
    End Function

End Class
End Namespace
