' Opens the quick view designer modally for COM callers, then clears the flowsheet grid
' definitions. If the dialog throws, the clear is skipped and the error is prompted instead.
Imports System.Runtime.InteropServices
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmQuickViewDesignerWrap
    Public Sub ShowFrm()
        Try
            ShowDialog(New frmQuickViewDesigner)
            ' This runs only after the dialog has closed without an exception.
            FlowsheetGridDefinitions.ClearDefinitions()
        Catch ex As System.Exception

            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
