' Shows a new frmCriticalErrorLog through FormWrapperOnly.ShowDialog, and passes any exception to
' GenericErrorPrompt so it never reaches the caller.
Option Strict On
Option Explicit On

Namespace NNM

    ''' <summary>
    ''' AutoDual exposes a dual COM class interface, so COM clients can call ShowFrm.
    ''' </summary>
    <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
    Public Class frmCriticalErrorLogWrap

        Sub ShowFrm()
            Try
                FormWrapperOnly.ShowDialog(New frmCriticalErrorLog)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try
        End Sub
    End Class

End Namespace
