' Lets COM callers open the print-classifications form modally, passing one string to its
' constructor and reporting any exception instead of raising it.
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMPrintClassificationsWrap

    Public Sub ShowFrm(ByVal PassParams As String)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMPrintClassifications(PassParams))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
