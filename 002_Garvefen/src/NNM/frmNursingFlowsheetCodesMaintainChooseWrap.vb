' Opens the nursing flowsheet codes chooser form modally for COM callers. Any exception is shown
' in the shared error prompt instead of reaching the caller.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNursingFlowsheetCodesMaintainChooseWrap
    Public Sub ShowFrm()
        Try
            ShowDialog(New frmNursingFlowsheetCodesMaintainChoose)
        Catch ex As System.Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
