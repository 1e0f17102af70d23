' A COM-visible wrapper that opens the flowsheet print form modally, either for the current infant
' or with no infant passed. Any exception is shown in the shared error prompt and is not rethrown.
Imports System.Runtime.InteropServices
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmFlowsheetPrintWrap

    Public Sub ShowFrm_OnePtAllDays()
        Try
            ShowDialog(New FrmFlowsheetPrint(GetInfant()))
        Catch ex As System.Exception

            ' The exception stops here after the prompt, so the COM caller never sees a failure.
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

    Public Sub ShowFrm_AllPtsOneDay()
        Try
            ' No infant is passed to this form, unlike the other entry point.
            ShowDialog(New FrmFlowsheetPrint)
        Catch ex As System.Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
