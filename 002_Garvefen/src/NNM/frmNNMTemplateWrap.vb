' Opens the template form modally for the infant from GetInfant and the given working time,
' sending any exception to GenericErrorPrompt.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmNNMTemplateWrap
  Public Sub ShowFrm(ByVal WorkingDateTime As Date)
    Try
      ShowDialog(New frmNNMTemplate(GetInfant, WorkingDateTime))
    Catch ex As System.Exception
      GenericErrorPrompt(ex, "", True, False)
    End Try
  End Sub
End Class
End Namespace
