' Offers COM callers a dual-interface class whose ShowFrm shows the enter-ID form modally and
' passes any exception to GenericErrorPrompt.
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class wrapDataExtractEnterID
    Public Sub New()
    End Sub
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmDataExtractEnterID)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
