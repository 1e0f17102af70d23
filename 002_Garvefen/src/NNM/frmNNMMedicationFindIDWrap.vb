Imports System.Runtime.InteropServices

Namespace NNM
''' <summary>
''' AutoDual lets COM clients bind to these members both early and late.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMMedicationFindIDWrap

#Region "Properties"
    Private _PassKey As String
    Public Property PassKey() As String
        Get
            Return _PassKey
        End Get
        Set(ByVal Value As String)
            _PassKey = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Sets PassKey to the selected code on OK and to empty otherwise; an exception also leaves
    ''' PassKey empty.
    ''' </summary>
    Public Sub ShowFrm(ByVal SetupMode As Boolean)
        Try
            Dim frm As New frmNNMMedicationFindID(SetupMode)
            FormWrapperOnly.modFormWrapper.ShowDialog(frm)

            'If press enter then select and close
            If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then PassKey = frm.SelectedMedicationCodeID Else PassKey = String.Empty
        Catch ex As Exception
            PassKey = String.Empty
            modError.GenericErrorPrompt(ex)
        End Try
    End Sub

End Class
End Namespace
