' Exposes two COM-visible wrappers, each of which builds one form and shows it modally through
' modFormWrapper, so that exceptions end in a generic error prompt rather than reaching the COM
' caller.
Namespace NNM

''' <summary>
''' AutoDual makes COM generate a class interface that supports both late-bound and early-bound
''' calls.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapCopyUserSelections
    Public Sub ShowFrm(ByVal MedicalStaffID As String)
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmCopyUserSelections(MedicalStaffID))
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapfrmResetUserPassword
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New frmResetUserPassword)
        Catch ex As Exception
            modError.GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
