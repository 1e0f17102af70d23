' Shows a new medication route ID entry form as a modal dialog and sends any exception to the
' generic error prompt.
Namespace NNM
Public Class wrapMedicationRouteEnterID
    Public Sub New()
    End Sub

    Public Sub ShowFrm()
        Try
            ' Each call builds a fresh form instance.
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmMedicationRouteEnterID)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
