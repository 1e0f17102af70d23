' Opens the fluid targets form modally for the current infant at the caller's working date and
' time. Exceptions are reported through the shared error prompt and are not rethrown.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMFluidTargetsWrap
    Public Sub ShowFrm(ByVal WorkingDateTime As DateTime)
        Try
            ShowDialog(New frmNNMFluidTargets(GetInfant(), WorkingDateTime))
        Catch ex As System.Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
