' Exposes to COM clients a method that shows the support key generator form modally and sends any
' exception to GenericErrorPrompt.
Option Explicit On
Option Strict On


Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmSupportKeyGenWrap

    Public Sub ShowFrm()
        Try

            FormWrapperOnly.modFormWrapper.ShowDialog(New frmSupportKeyGen)


        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try


    End Sub

End Class
End Namespace
