' Gives COM callers one entry point that loads the VON settings, validates them and opens the VON
' form modally. Errors are reported through GenericErrorPrompt instead of being raised.
Imports System.Runtime.InteropServices

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMVONwrap

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm(ByVal ApplicationName As String, ByVal ApplicationVersionNumber As String)
        Dim VSettings As NNMVONSettings
        Try
            VSettings = New NNMVONSettings()

            If VSettings.GetSettings Then
                If VSettings.ValidateVONSettings Then
                    ' Reached only when the settings both loaded and passed validation; that same
                    ' settings instance is passed to the form.
                    FormWrapperOnly.modFormWrapper.ShowDialog(New frmNNMVON(VSettings))
                End If
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
