Imports Garvefen

Public Class CryptoTests
    <Fact>
    Public Sub EncryptedStreamDecryptsToTheSameText()
        ' One Crypto instance built from a pass phrase both encrypts and decrypts, so the round
        ' trip uses the same phrase.
        Dim c As New Crypto("a pass phrase")
        Dim plain As New MemoryStream(Text.Encoding.UTF8.GetBytes("Neonatal note 42"))
        Dim enc = c.EncryptStream(plain)
        ' ToArray copies the whole buffer whatever the stream position, so all encrypted bytes are
        ' compared against the plain text.
        Assert.NotEqual("Neonatal note 42", Text.Encoding.UTF8.GetString(enc.ToArray()))
        ' A fresh MemoryStream over the encrypted bytes starts at position zero, so this
        ' decryption does not depend on where enc was left.
        Dim dec = c.DecryptStream(New MemoryStream(enc.ToArray()))
        Assert.Equal("Neonatal note 42", Text.Encoding.UTF8.GetString(dec.ToArray()))
    End Sub

    <Fact>
    Public Sub WrongPassPhraseDoesNotDecrypt()
        Dim enc = New Crypto("right").EncryptStream(New MemoryStream(Text.Encoding.UTF8.GetBytes("secret text")))
        Dim wrongResult As String = Nothing
        ' A CryptographicException from the wrong phrase is swallowed, leaving wrongResult
        ' Nothing, which also differs from the text.
        Try
            wrongResult = Text.Encoding.UTF8.GetString(New Crypto("wrong").DecryptStream(New MemoryStream(enc.ToArray())).ToArray())
        Catch ex As Security.Cryptography.CryptographicException
        End Try
        Assert.NotEqual("secret text", wrongResult)
    End Sub

    ' The stream EncryptStream or EncryptStreamDES3 returns is read as it is returned, here by the decrypting call.
    <Fact>
    Public Sub EncryptedStreamIsReadableAsReturned()
        Dim c As New Crypto("a pass phrase")
        Dim dec = c.DecryptStream(c.EncryptStream(New MemoryStream(Text.Encoding.UTF8.GetBytes("Neonatal note 42"))))
        Assert.Equal("Neonatal note 42", Text.Encoding.UTF8.GetString(dec.ToArray()))
        ' The DES3 pair gets the same check, with its own text.
        Dim decDES3 = c.DecryptStreamDES3(c.EncryptStreamDES3(New MemoryStream(Text.Encoding.UTF8.GetBytes("Neonatal note 43"))))
        Assert.Equal("Neonatal note 43", Text.Encoding.UTF8.GetString(decDES3.ToArray()))
    End Sub
End Class
