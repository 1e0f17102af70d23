' Shows the secure transfer form modally for COM callers and passes any error to the shared error
' prompt.
Namespace NNM

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMSecureTransferWrap
	Public Sub ShowFrm()
		Try

			Dim fNNMSecureTransfer As New frmNNMSecureTransfer
			fNNMSecureTransfer.ShowDialog()
			fNNMSecureTransfer.Dispose()

		Catch ex As Exception
			GenericErrorPrompt(ex, "", True, False)
		End Try
	End Sub

End Class
End Namespace
