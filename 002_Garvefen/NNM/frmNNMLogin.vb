Imports Garvefen.NNM

''' <summary>
''' The NNM login: a user ID and a password, checked by NNMInterop.ValidateLoginFromNNM (which shows the reason of a
''' refusal and asks for a new password where the rules want one). OK closes it only on a valid login.
''' </summary>
Public Class frmNNMLogin
    Inherits frmPromptForm

    Private ReadOnly _NNMInterop As NNMInterop
    Friend ReadOnly txtUserID As TextBox
    Friend ReadOnly txtPassword As TextBox

    Public Sub New(ByVal nnmInterop As NNMInterop)
        MyBase.New("Neonatal Notes Manager Login")
        _NNMInterop = nnmInterop
        txtUserID = AddField("User ID")
        txtPassword = AddField("Password", True)
    End Sub

    Protected Overrides Function Accept() As Boolean
        If _NNMInterop.ValidateLoginFromNNM(Trim(txtUserID.Text), txtPassword.Text) Then Return True
        txtPassword.Text = ""
        Return False
    End Function
End Class
