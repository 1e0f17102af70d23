' Provides a COM-callable entry point that hands a new frmNNMAuditIntegrity to ShowDialog and
' reports any exception through GenericErrorPrompt.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
''' <summary>
''' AutoDual makes COM build a dual class interface, so COM clients can call ShowFrm through early
''' or late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMAuditIntegrityWrap

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

    Public Sub ShowFrm()
        Try
            ' Each call builds a fresh form instance.
            ShowDialog(New frmNNMAuditIntegrity)
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
