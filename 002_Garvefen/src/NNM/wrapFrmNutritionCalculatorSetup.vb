' Creates the nutrition calculator setup form, shows it through the shared form wrapper, and
' passes any exception to the generic error prompt.
Namespace NNM
Public Class wrapFrmNutritionCalculatorSetup
#Region "Form Wrappers"
    Public Sub ShowFrm()
        Try

            ' A new form instance is built on every call.
            Dim frm As New frmNutritionCalculatorSetup
            FormWrapperOnly.modFormWrapper.ShowDialog(frm)

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
#End Region

End Class
End Namespace
