' Shows the patients on service report as a modal dialog, and sends any exception to
' GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class wrapRptPatientsOnService
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm()
        Try
            modFormWrapper.ShowDialog(New rptPatientsOnService)
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
