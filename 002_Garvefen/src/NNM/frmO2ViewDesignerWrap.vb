' Exposes a dual COM interface whose method shows the O2 view designer dialog, then clears
' flowsheet grid definitions after that call returns.
Imports System.Runtime.InteropServices
Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class frmO2ViewDesignerWrap
    Public Sub ShowFrm()
        Try
            FormWrapperOnly.modFormWrapper.ShowDialog(New Flowsheet.frmO2ViewDesigner)
            Flowsheet.FlowsheetGridDefinitions.ClearDefinitions()
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub
End Class
End Namespace
