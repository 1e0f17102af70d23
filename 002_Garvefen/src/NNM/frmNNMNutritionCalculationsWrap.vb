' Shows the nutrition calculations dialog for an infant and working time, gated by the nursing
' flowsheet setting, and reports failures through the shared error prompt.
Imports Garvefen.NNM.FormWrapperOnly.modFormWrapper

Namespace NNM

''' <summary>
''' AutoDual exposes a dual COM interface for this class.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class frmNNMNutritionCalculationsWrap


    ''' <summary>
    ''' Show Nutrition Calculations form
    ''' </summary>
    Public Sub ShowFrm(ByVal WorkingDateTime As Date)
        Try
            ' A setting that CBool cannot convert also throws here and lands in the same Catch.
            If Not CBool(NNMConfig.NNMConfigItem("NursingFlowsheetEnabled")) Then
                Throw New Exception("Nutrition Calculator should not be accessible if the " & NNMConfig.NNMConfigItem("NursingFlowsheetTitle") & " is disabled. This should not have happened.")
            End If

            ShowDialog(New frmNutritionCalculations(GetInfant, WorkingDateTime))

        Catch ex As Exception
            Dim sPreviewMsg As String = ""
            GenericErrorPrompt(ex, sPreviewMsg, True, False)
        End Try
    End Sub
End Class

End Namespace
