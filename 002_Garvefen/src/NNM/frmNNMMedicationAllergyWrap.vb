' Gives COM callers a single method that opens the medication allergy form modally for GetInfant()
' at the current time, sending any exception to GenericErrorPrompt.
Imports System.Runtime.InteropServices
Imports Garvefen.NNM
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class frmNNMMedicationAllergyWrap
    Public Sub ShowFrm()
        Try
            ShowDialog(New frmNNMMedAllergy(GetInfant(), Now))
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
