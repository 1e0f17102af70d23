' Opens the measures report form modally through a COM-visible wrapper, and passes any exception
' raised while showing it to the shared error prompt.
Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMMeasuresReportWrap

    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMMeasuresReport())
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class

End Namespace
