' Shows the infant classification report as a modal dialog, and sends any exception to
' GenericErrorPrompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
''' <summary>
''' AutoDual exposes ShowFrm to COM clients through a dual class interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class wrapRptInfantClassification
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub ShowFrm()
        Try
            modFormWrapper.ShowDialog(New rptInfantClassification)
        Catch err As Exception
            GenericErrorPrompt(err)
        End Try
    End Sub
End Class
End Namespace
