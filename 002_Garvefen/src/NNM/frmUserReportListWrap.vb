' Opens the user report list as a dialog for callers going through COM, either with the current
' infant from modFormWrapper or with no infant.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
''' <summary>
''' AutoDual exposes the class's public members to COM clients through a dual interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmUserReportListWrap

    Public Sub ShowFrm(ByVal WithInfant As Boolean, ByVal MaintainMode As Boolean)
        Try
            If WithInfant Then
                modFormWrapper.ShowDialog(New frmUserReportList(modFormWrapper.GetInfant(), MaintainMode))
            Else
                modFormWrapper.ShowDialog(New frmUserReportList(Nothing, MaintainMode))
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub

End Class

End Namespace
