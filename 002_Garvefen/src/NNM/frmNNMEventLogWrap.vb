' Hands a new frmNNMEventLog to ShowDialog and routes any exception raised there to
' GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
''' <summary>
''' AutoDual gives COM clients a dual class interface, so ShowFrm can be called through early or
''' late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMEventLogWrap
    Public Sub ShowFrm()
        Try
            ShowDialog(New frmNNMEventLog)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
