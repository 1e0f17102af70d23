' Shows the hash form modally for COM callers, then disposes it.
Namespace NNM

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class frmNNMHashToolWrap
	Public Sub ShowFrm()
		Try

			Dim fNNMHashTool As New frmNNMHashTool
			fNNMHashTool.ShowDialog()
			' Forms shown by ShowDialog aren't disposed on close.
			fNNMHashTool.Dispose()

		Catch ex As Exception
			GenericErrorPrompt(ex, "", True, False)
		End Try
	End Sub

End Class
End Namespace
