' Opens the patient document log form with revisions shown, passing the server's current date
' twice and routing any exception to the generic error prompt.
Imports Garvefen.NNM.FormWrapperOnly

Namespace NNM
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class wrapPatientDocumentLog
    Public Sub New()
    End Sub

    Public Sub ShowFrmFromFrmMain()
        Try
            ' The date is taken from the SQL Server clock rather than the local machine, with the
            ' time dropped.
            Dim dtToday As Date = ICLADO.SQLServerDateTime().Date
            ShowDialog(New frmPatientDocumentLog(True, True, dtToday, dtToday, False) With {.ShowRevisions = True})
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
        End Try
    End Sub
End Class
End Namespace
