' Builds the comment list for one note line code, choosing global comments, the current user's
' personal comments, or both, sorted by SortSeq then Comment.
Namespace NNM
Public Class mstNoteComments
    Inherits mstBase

    Public Sub New(ByVal NoteLineCodeID As String, ByVal allowGlobal As Boolean, ByVal allowPersonal As Boolean)
        MyBase.New(ICLADO.GetConnection, GarvefenAppsEnum.appNNM, NNMGlobals.CurrentUser.MedicalStaffID)
        Dim _qString As New System.Text.StringBuilder("SELECT * FROM NoteComments")
        If allowGlobal OrElse allowPersonal Then
            _qString.Append(" WHERE CommentType = " & GenericADO.SQLStr(NoteLineCodeID))
            ' With both flags set, a row qualifies if it belongs to the current user or is marked
            ' for all users.
            If allowGlobal AndAlso allowPersonal Then
                _qString.Append(" AND (UserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " OR AllUsers <> 0)")
            Else
                If allowGlobal Then
                    _qString.Append(" AND AllUsers <> 0")
                End If
                ' The personal-only case excludes the user's rows that are also marked for all
                ' users.
                If allowPersonal Then _qString.Append(" AND (UserID = " & GenericADO.SQLStr(NNMGlobals.CurrentUser.MedicalStaffID) & " AND AllUsers = 0)")
            End If
        Else
            ' With neither flag set, NoteLineCodeID and the current user are ignored.
            _qString.Append(" WHERE CommentType = ''")
        End If
        _qString.Append(" ORDER BY SortSeq, Comment")
        SelectQuery = _qString.ToString
    End Sub

    Protected Overrides Function MakeEntry(ByVal Dr As DataRow) As mdlBase
        Return New mdlNoteComments(DataAdapter, Dr)
    End Function

End Class
End Namespace
