' Opens the quick admit setup form through the shared form wrapper, sending any exception to the
' shared error prompt.
Imports System.Runtime.InteropServices
Imports Garvefen.IsoWarr
Namespace NNM
''' <summary>
''' AutoDual exposes these members to COM clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class frmNNMQuickAdmitSetupWrap

    Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New NNM.QuickAdmit.frmNMMQuickAdmitSetup)
        Catch Ex As Exception
            GenericErrorPrompt(Ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
