' Shows the formula ID entry form modally, passing any exception to the generic error prompt.
Namespace NNM
Public Class wrapFormulaEnterID

    Public Sub ShowFrm()

        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmFormulaEnterID())

        Catch ex As Exception
            modError.GenericErrorPrompt(ex, , True, False)
        End Try

    End Sub
End Class
End Namespace
