' Shows the logins report as a modal dialog, and sends any exception to GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class wrapRptLogins
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm()
        Try
            modFormWrapper.ShowDialog(New rptLogins)
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
