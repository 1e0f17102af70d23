Imports System.IO
Imports System.Text

Namespace HL7

    ''' <summary>
    ''' The connection strings in the interface configuration file are kept encrypted with Crypto's
    ''' default encryption, as Base64 text. Also the licence check of the interface and its add-ons.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class clsHL7Security

        Public Enum LicenseTypeEnum
            BaseInterface = 0
            DailyDataInterface
            Billing
            TPNInterface
        End Enum

        ''' <summary>
        ''' Encrypts a connection string. A string that is already encrypted is decrypted first, so
        ''' it is never encrypted twice.
        ''' </summary>
        Public Shared Function EncryptConnectionString(ByVal connectionString As String) As String
            If String.IsNullOrEmpty(connectionString) Then Return connectionString
            Dim plainStream As New MemoryStream(Encoding.UTF8.GetBytes(DecryptConnectionString(connectionString)))
            Return Convert.ToBase64String(New Crypto().EncryptStream(plainStream).ToArray)
        End Function

        ''' <summary>
        ''' Decrypts a connection string written by EncryptConnectionString. Text that is not
        ''' encrypted (a plain connection string) comes back as it is, so decrypting twice is harmless.
        ''' </summary>
        Public Shared Function DecryptConnectionString(ByVal connectionString As String) As String
            If String.IsNullOrEmpty(connectionString) Then Return connectionString
            Try
                Dim encryptedStream As New MemoryStream(Convert.FromBase64String(connectionString))
                Return Encoding.UTF8.GetString(New Crypto().DecryptStream(encryptedStream).ToArray)
            Catch ex As Exception
                Return connectionString
            End Try
        End Function

        ''' <summary>
        ''' Checks a licence key against the hospital name for one licence type. The algorithm that
        ''' checks a key is not part of this code, so every key is refused.
        ''' </summary>
        Public Shared Function ValidateLicenseKey(ByVal hospitalName As String, ByVal licenseKey As String, ByVal licenseType As LicenseTypeEnum) As Boolean
            Return False
        End Function

    End Class

End Namespace
