' Shows the infant medications report as a modal dialog, and sends any exception to
' GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class wrapRptInfantMedications
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm()
        Try
            modFormWrapper.ShowDialog(New rptInfantMedications)
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
