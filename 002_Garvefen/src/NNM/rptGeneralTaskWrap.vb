' Shows the general tasks report as a modal dialog, passing Nothing and the date from
' ICLADO.SQLServerDateTime.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class rptGeneralTaskWrap
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm()
        Try
            ' .Date drops the time of day, so a value of 14:30 becomes midnight of that same day.
            modFormWrapper.ShowDialog(New rptGeneralTasks(Nothing, ICLADO.SQLServerDateTime().Date))
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
