' Opens frmMaternalScreenEnterID modally and passes any exception to GenericErrorPrompt instead of
' rethrowing it.
Namespace NNM
    Public Class wrapMaternalScreenEnterID


        Public Sub New()

        End Sub

        Public Sub ShowFrm()
            Try
                FormWrapperOnly.ShowDialog(New frmMaternalScreenEnterID)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub


    End Class
End Namespace
