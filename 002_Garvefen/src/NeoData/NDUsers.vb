' Finds a user's Active flag in the Users table. GetUser builds an NDUser from the first matching
' row, and UserActive reduces that to a Boolean. Errors are shown through GenericErrorPrompt and
' turned into Nothing or False, so callers do not see exceptions from either function.
Namespace NeoData
Module NDUsers
    Public Function GetUser(Cn As IDbConnection, UserName As String) As NDUser
        Try
            Dim dt As DataTable = Nothing
            If EnsureCnOpen(Cn, False) Then
                Dim da As Common.DbDataAdapter = Nothing
                CreateDaAndFillDs(da, Cn, "SELECT Active FROM Users WHERE UserName = " & SQLStr(UserName), DaCommands.dacNone, True, dt, CnGetTransaction(Cn), False)
                ' No matching row gives Nothing; if there are several, only the first row's flag
                ' is used.
                If dt.Rows.Count > 0 Then
                    Return New NDUser(UserName, DbBool(dt.Rows(0)("Active")))
                Else
                    Return Nothing
                End If
            Else
                ' The Catch below catches this too, so a closed connection shows a prompt and
                ' yields Nothing.
                Throw New ExceptionDBUnavailable(Cn)
            End If

        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return Nothing
        End Try
    End Function

    Public Function UserActive(Cn As IDbConnection, UserName As String) As Boolean
        Try
            Dim user As NDUser = GetUser(Cn, UserName)
            ' A missing user, an inactive one and a failed lookup all return False.
            If user IsNot Nothing Then
                Return user.Active
            Else
                Return False
            End If
        Catch ex As Exception
            GenericErrorPrompt(ex, "", True, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Holds a name and an Active flag that cannot change after construction.
    ''' </summary>
    Public Class NDUser
        Private _userName As String
        Private _active As Boolean

        Public ReadOnly Property UserName As String
            Get
                Return _userName
            End Get
        End Property

        Public ReadOnly Property Active As Boolean
            Get
                Return _active
            End Get
        End Property

        Public Sub New(UserName As String, Active As Boolean)
            _userName = UserName
            _active = Active
        End Sub
    End Class
End Module
End Namespace
