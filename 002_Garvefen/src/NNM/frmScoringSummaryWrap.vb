' Gives COM callers one method that builds the scoring summary form from GetInfant and the given
' range, then passes it to ShowDialog.
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper

Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmScoringSummaryWrap

    Public Sub ShowFrm(ByVal StartDateTime As Date, ByVal EndDateTime As Date, ByVal ShowAllTasks As Boolean)
        Try
            ShowDialog(New frmScoringSummary(GetInfant, StartDateTime, EndDateTime, ShowAllTasks))

        Catch ex As Exception
            ' Any exception from building or showing the form is caught and reported here.
            GenericErrorPrompt(ex, "", True, False)

        End Try

    End Sub

End Class


End Namespace
