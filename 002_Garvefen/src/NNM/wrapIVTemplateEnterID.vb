' Shows a new frmIVTemplateEnterID as a dialog, and passes any exception it throws to
' GenericErrorPrompt rather than rethrowing it.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
    Public Class wrapIVTemplateEnterID


        Public Sub ShowFrm()
            Try
                modFormWrapper.ShowDialog(New frmIVTemplateEnterID)

            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
    End Class
End Namespace
