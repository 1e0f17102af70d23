Imports Garvefen.NNM

Public Class PasswordHashTests
    ' Logins isn't in the build yet; these follow its calls: on a password change it stores
    ' GenerateSalt() and GeneratePasswordHash(salt & password), and at login it compares
    ' GeneratePasswordHash(user.Salt & password) with the stored hash.
    <Fact>
    Public Sub StoredHashAcceptsTheSamePasswordOnly()
        Dim salt As String = NNMEncryption.GenerateSalt()
        Dim storedHash As String = NNMEncryption.GeneratePasswordHash(salt & "admin1")
        Assert.Equal(storedHash, NNMEncryption.GeneratePasswordHash(salt & "admin1"))
        Assert.NotEqual(storedHash, NNMEncryption.GeneratePasswordHash(salt & "admin2"))
        Assert.NotEqual(storedHash, NNMEncryption.GeneratePasswordHash(NNMEncryption.GenerateSalt() & "admin1"))
    End Sub
End Class
