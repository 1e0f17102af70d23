' Opens the O2 delivery modes form modally with the caller's draft flag. Exceptions are reported
' by the shared error prompt and are not rethrown to the COM client.
Imports System.Runtime.InteropServices
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmO2DeliveryModesWrap
    Public Sub ShowFrm(IsDraft As Boolean)
        Try
            ShowDialog(New frmO2DeliveryModes(IsDraft))
        Catch ex As System.Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
