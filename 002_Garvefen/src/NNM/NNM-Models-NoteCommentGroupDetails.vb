' Defines the model and list pair for the detail rows of one note comment group. The list's
' constructor builds a query for the rows of a single group ID, sorted by CommentSortOrder. The
' list then wraps each returned DataRow as a model that shares the list's data adapter.
Namespace NNM
Public Class mdlNoteCommentGroupDetails
    Inherits mdlBase

    Public Sub New(ByVal Da As Common.DbDataAdapter, ByVal Dr As DataRow)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID, Da, Dr)
    End Sub
    Public Sub New(ByVal seed As ModelDataSeed)
        MyBase.New(seed)
    End Sub
End Class
' ----------------------------------------------------------------------
Public Class mstNoteCommentGroupDetails
    Inherits mstBase

    Public Sub New(ByVal GroupID As Integer)
        MyBase.New(ICLADO.GetConnection(), GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID)
        ' The group ID is an Integer and is joined straight into the text, so only numeric values
        ' ever reach the WHERE clause.
        Dim Sql As String = "SELECT * FROM NoteCommentGroupDetails WHERE NoteCommentGroupID = " & GroupID & " ORDER BY CommentSortOrder"
        SelectQuery = Sql
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlNoteCommentGroupDetails(Me.DataAdapter, Dr)
    End Function

End Class
End Namespace
