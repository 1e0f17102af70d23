Imports System.Text

Namespace NNM
''' <summary>
''' Password hashing for SecurityInfo (Salt and PasswordHash) and the symmetric encryption of the
''' database config file lines, both built on Crypto.
''' </summary>
Public Module NNMEncryption

    ''' <summary>
    ''' A new random salt: 16 random bytes as Base64 (24 characters).
    ''' </summary>
    Public Function GenerateSalt() As String
        Dim bytes(15) As Byte
        Using rng As New Security.Cryptography.RNGCryptoServiceProvider
            rng.GetBytes(bytes)
        End Using
        Return Convert.ToBase64String(bytes)
    End Function

    ''' <summary>
    ''' The SHA-256 hash of the salted password (salt followed by password), as Base64. Callers
    ''' compare it with the stored PasswordHash.
    ''' </summary>
    Public Function GeneratePasswordHash(ByVal SaltedPassword As String) As String
        Return Convert.ToBase64String(Crypto.GenerateSHA2Hash(SaltedPassword))
    End Function

    ''' <summary>
    ''' The form older versions stored passwords in (SecurityInfo.UserPassword). Logins compares it
    ''' once, then replaces the stored password by a salted hash.
    ''' </summary>
    Public Function Encrypt_String_VB6_Implementation(ByVal PlainText As String) As String
        Return VB6Rijndael.strEncrypt(PlainText)
    End Function

    ''' <summary>
    ''' Rijndael with Crypto's default key; the text travels as Base64 so it fits on one line.
    ''' </summary>
    Public Class VB6Rijndael
        Public Shared Function strEncrypt(ByVal PlainText As String) As String
            Dim plain As New IO.MemoryStream(Encoding.UTF8.GetBytes(PlainText))
            Return Convert.ToBase64String(New Crypto().EncryptStream(plain).ToArray())
        End Function

        Public Shared Function strDecrypt(ByVal CipherText As String) As String
            Dim cipher As New IO.MemoryStream(Convert.FromBase64String(CipherText))
            Return Encoding.UTF8.GetString(New Crypto().DecryptStream(cipher).ToArray())
        End Function
    End Class

End Module
End Namespace
