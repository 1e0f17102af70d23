Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard
''' <summary>
''' Lets a dashboard user in when the user is an active user of the NeoData database the plug-in is
''' connected to (NeoData.NDUsers).
''' </summary>
Friend Class ClientSessionAuthenticator
    Implements IClientSessionAuthenticator

    Public Function Login(Client As IClientSession, Password As String, ByRef ErrorMsg As String) As Boolean Implements IClientSessionAuthenticator.Login
        If Not ICLADO.IsCnOpen() Then
            ErrorMsg = "The plug-in is not connected to the NeoData database."
            Return False
        End If
        If Not Garvefen.NeoData.NDUsers.UserActive(ICLADO.GetConnection(), Client.UserName) Then
            ErrorMsg = Client.UserName & " is not an active NeoData user."
            Return False
        End If
        Return True
    End Function

    Public Sub Logoff(Client As IClientSession) Implements IClientSessionAuthenticator.Logoff
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
End Namespace
