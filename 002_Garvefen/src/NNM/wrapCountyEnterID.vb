' Opens the county ID entry form as a dialog and passes any exception to the generic error prompt.
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper
Namespace NNM
Public Class wrapCountyEnterID

    Public Sub ShowFrm()
        Try
            ShowDialog(New frmCountyEnterID)

        Catch ex As Exception
            GenericErrorPrompt(ex)
        End Try
    End Sub

End Class
End Namespace
