' Exposes to COM a wrapper that shows the event flowsheet setup dialog modally and then clears the
' cached flowsheet grid definitions.
Imports System.Runtime.InteropServices
Imports Garvefen.Flowsheet
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class frmEventGridDesignerWrap

    Public Sub New()

    End Sub

    Public Sub ShowFrm()
        Try
            ShowDialog(New frmEventFlowsheetsSetup())
            ' Runs after the dialog closes, so that no cached definitions from before the setup
            ' changes remain.
            FlowsheetGridDefinitions.ClearDefinitions()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class
End Namespace
