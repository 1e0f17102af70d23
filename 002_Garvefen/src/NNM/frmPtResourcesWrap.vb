' Each wrapper builds a form, shows it through modFormWrapper.ShowDialog and routes any exception
' to modError.GenericErrorPrompt; the first passes the result of GetInfant to the form's
' constructor.
Namespace NNM
''' <summary>
''' AutoDual gives COM clients a dual class interface, so ShowFrm can be called early- or
''' late-bound.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmPtResourcesWrap
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmPtResources(FormWrapperOnly.modFormWrapper.GetInfant))
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

Public Class wrapPtResourcesEnterID
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmPtResourcesEnterID)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
