' COM-visible wrapper that opens the note line codes list form modally and reports any exception
' through the generic error prompt.
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmNoteLineCodesListWrap
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New Garvefen.NNM.frmNoteLineCodesList())
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

End Namespace
