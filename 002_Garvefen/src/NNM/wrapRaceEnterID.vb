' Shows frmRaceEnterID as a modal dialog, passing any exception to GenericErrorPrompt instead of
' propagating it.
Namespace NNM
Public Class wrapRaceEnterID

    Sub New()

    End Sub

    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmRaceEnterID())
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
