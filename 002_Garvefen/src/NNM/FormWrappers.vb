' COM-visible wrappers that open NNM forms as modal dialogs through FormWrapperOnly.ShowDialog.
' Each wrapper catches any exception and reports it with GenericErrorPrompt instead of throwing.
' The find-ID wrapper is the only one that returns data. A caller reads its PassKey after ShowFrm
' returns.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace NNM

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class frmNNMInfantProceduresWrap

#Region "Subs"

        Public Sub ShowFrm(WorkingDateTime As DateTime)
            Try
                ' The form is built from the infant returned by FormWrapperOnly.GetInfant() and
                ' the caller's working date and time.
                FormWrapperOnly.ShowDialog(
                    New frmNNMInfantProcedures(FormWrapperOnly.GetInfant(), WorkingDateTime))
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try

        End Sub

#End Region

    End Class

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class frmNNMProcedureEnterIDWrap

#Region "Subs"

        Public Sub ShowFrm()
            Try
                FormWrapperOnly.ShowDialog(New frmNNMProcedureEnterID)
            Catch ex As Exception
                GenericErrorPrompt(ex, "", True, False)
            End Try

        End Sub

#End Region

    End Class

    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class frmNNMProcedureFindIDWrap

#Region "Subs"

        Public Sub ShowFrm(SetupMode As Boolean)
            Try
                Dim frm As New frmNNMProcedureFindID(SetupMode)
                FormWrapperOnly.ShowDialog(frm)
                ' Only an OK result copies the selected ID. Cancel or any other result clears
                ' PassKey, so a value from an earlier call is not left behind.
                If frm.DialogResult = DialogResult.OK Then
                    Me.PassKey = frm.SelectedProcedureCodeID
                Else
                    Me.PassKey = ""
                End If

            Catch ex As Exception
                ' Errors are shown here and never reach the COM caller. PassKey is then left
                ' empty.
                Me.PassKey = ""
                GenericErrorPrompt(ex, "", True, False)
            End Try

        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Result slot filled by ShowFrm; it holds a value only after a ShowFrm call.
        ''' </summary>
        Public Property PassKey As String

#End Region

    End Class

End Namespace
