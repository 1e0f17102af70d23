''' <summary>
''' The error prompt modError shows: the error text, a copy button, and OK (which reads "Exit"
''' when the program is about to end).
''' </summary>
Public Class frmError

    Public Sub New(ByVal ErrorText As String, ByVal DoExit As Boolean)
        InitializeComponent()
        txtError.Text = ErrorText
        If DoExit Then
            cmdOK.Text = "Exit"
            lblMessage.Text = "An error has occurred and the program will close. The details below have been logged."
        End If
    End Sub

    Private Sub cmdCopy_Click(sender As Object, e As EventArgs) Handles cmdCopy.Click
        Clipboard.SetText(txtError.Text)
    End Sub

End Class
