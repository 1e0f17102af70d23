' Shows the sign-out sheet comments form as a modal dialog for the infant returned by
' modFormWrapper.GetInfant and the caller's WorkingDateTime.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class frmSignoutSheetCommentsWrap
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm(ByVal WorkingDateTime As Date)
        Try
            modFormWrapper.ShowDialog(New frmSignoutSheetComments(modFormWrapper.GetInfant(), WorkingDateTime))
        Catch err As Exception
            ' Errors from building or showing the form go to GenericErrorPrompt instead of
            ' reaching the caller.
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class

End Namespace
