' Gives COM callers one call that builds a definition from a data point code and shows the setup
' form modally for a target.
Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class frmDataExtractTranslateSetupWrap

    Public Sub New()
        ' Nothing special to initialize.
    End Sub

    Public Sub ShowFrm(ByVal DataPointCodeID As String, ByVal Target As DataExtractTranslateSetupTarget)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmDataExtractTranslateSetup(New DataExtractTranslateDefinition(DataPointCodeID), Target))
        Catch ex As Exception
            ' Errors go to the generic prompt instead of reaching the COM caller.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub


End Class
End Namespace
