' Shows the special exam code ID entry form modally; any exception goes to the generic error
' prompt.
Namespace NNM


Public Class wrapSpecialExamCodeEnterID
 
    Public Sub ShowFrm()

        Try

            Dim Frm As New frmSpecialExamCodeEnterID

            FormWrapperOnly.modFormWrapper.ShowDialog(Frm)

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try

    End Sub

End Class
End Namespace
