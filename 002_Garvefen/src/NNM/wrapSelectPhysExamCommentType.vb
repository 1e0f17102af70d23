' Shows frmSelectPhysExamCommentType modally with ForAll passed to its constructor, sending any
' exception to modError.GenericErrorPrompt.
Namespace NNM
Public Class wrapSelectPhysExamCommentType

    Public Sub ShowFrm(ByVal ForAll As Boolean)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmSelectPhysExamCommentType(ForAll))
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
