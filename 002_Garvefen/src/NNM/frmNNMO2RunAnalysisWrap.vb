' Exposes a COM-visible class whose one method shows the O2 run analysis form as a dialog and
' reports any exception through the generic error prompt.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Namespace NNM
<ClassInterfaceAttribute(ClassInterfaceType.AutoDual)> _
Public Class frmNNMO2RunAnalysisWrap

    Public Sub ShowFrm()

        Try

            FormWrapperOnly.modFormWrapper.ShowDialog(New frmO2RunAnalysis)

        Catch ex As Exception

            GenericErrorPrompt(ex, "", True, False)

        End Try

    End Sub

End Class
End Namespace
