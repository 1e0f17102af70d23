' Supplies an IClientSession whose device ID and user name are fixed literal strings, identical
' for every instance and every call.
Imports Garvefen.Dashboard.Interfaces

Namespace Dashboard
Friend Class ClientSession
    Implements IClientSession

    Public ReadOnly Property DeviceID As String Implements IClientSession.DeviceID
        Get
            Return "device id"
        End Get
    End Property

    Public ReadOnly Property UserName As String Implements IClientSession.UserName
        Get
            Return "username"
        End Get
    End Property
End Class
End Namespace
