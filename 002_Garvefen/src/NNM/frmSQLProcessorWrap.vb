' Exposes to COM clients, through an AutoDual class interface, a method that shows a login dialog
' and then the SQL processor dialog.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmSQLProcessorWrap


    Public Sub ShowFrm()

        Try

            ' The processor opens only when the login dialog returns OK. Any exception goes to
            ' GenericErrorPrompt.
            If FormWrapperOnly.modFormWrapper.ShowDialog(New frmSQLProcessorLogin) = DialogResult.OK Then
                FormWrapperOnly.modFormWrapper.ShowDialog(New frmSQLProcessor)
            End If

        Catch ex As Exception
            Call GenericErrorPrompt(ex, "", True, False)
        End Try


    End Sub


End Class
End Namespace
