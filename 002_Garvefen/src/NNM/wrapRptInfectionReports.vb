' Shows the infection reports form as a modal dialog, handing the caller's Purpose string
' unchanged to its constructor; exceptions go to GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
Public Class wrapRptInfectionReports
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm(ByVal Purpose As String)
        Try
            modFormWrapper.ShowDialog(New rptInfectionReports(Purpose))
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
