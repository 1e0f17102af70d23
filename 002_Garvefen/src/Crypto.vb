Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

'Cryptography Helper Class
'SHA-2 (256) Hash
'AES (RIJNDAEL) Encryption/Decryption
'DES3 (Triple 56bit DES) Encryption/Decryption
<ComVisible(False)> Public Class Crypto
	Private m_Key As Byte()
	Private m_IV As Byte()
	'Instance Property 
	Sub New(Optional CryptoPassPhrase As String = "")
		If CryptoPassPhrase = "" Then CryptoPassPhrase = DefaultSymmetricKey
		PassPhrase = CryptoPassPhrase
		PassPhraseDES3 = CryptoPassPhrase
		PassPhraseAES = CryptoPassPhrase
	End Sub
    Public Shared DefaultSymmetricKey As String = "<DEFAULT_SYMMETRIC_KEY>"
	Friend Property PassPhrase As String
		Get
			Return ""
		End Get
		Set(value As String)
			Dim MySHA256 As New SHA256Managed
			m_Key = MySHA256.ComputeHash(BytesFromString(value))
			Dim IVstr As String = Convert.ToBase64String(m_Key)
			m_IV = Encoding.ASCII.GetBytes(IVstr.Remove(0, IVstr.Length - 16))
		End Set
	End Property

	'DefaultEncryption
	' Instance Functions.
	'Encrypts a stream using Rijndael algorithm.
	Public Function EncryptStream(ByVal PlainStream As MemoryStream) As MemoryStream
		Dim outStream As New MemoryStream
		Dim objRijndael As RijndaelManaged = New RijndaelManaged
		objRijndael.Key = m_Key
		objRijndael.IV = m_IV
		' Create an Encryptor.
		Dim desEncrypt As ICryptoTransform = objRijndael.CreateEncryptor()
		'Initiate the New CryptoStream Using Our OutStream and our Encryptor.
		Dim csEncrypt As New CryptoStream(outStream, desEncrypt, CryptoStreamMode.Write)
		Dim bytesToEncrypt() As Byte = PlainStream.ToArray()
		csEncrypt.Write(bytesToEncrypt, 0, PlainStream.Length)
		csEncrypt.FlushFinalBlock()
		csEncrypt.Close()
		Return New MemoryStream(outStream.ToArray())
	End Function


	Public Function DecryptStream(ByVal EncryptedStream As MemoryStream) As MemoryStream
		Dim objRijndael As RijndaelManaged = New RijndaelManaged
		objRijndael.Key = m_Key
		objRijndael.IV = m_IV
		' Create a Decryptor.
		Dim desDecrypt As ICryptoTransform = objRijndael.CreateDecryptor()
		'Initiate the New CryptoStream Using Our Inputstream and Decryptor.
		Dim csEncrypt As New CryptoStream(EncryptedStream, desDecrypt, CryptoStreamMode.Read)
		Dim BytesToDecrypt(EncryptedStream.Length - 1) As Byte
		Dim BytesActuallyRead As Integer
		BytesActuallyRead = csEncrypt.Read(BytesToDecrypt, 0, EncryptedStream.Length)
		csEncrypt.Close()
		Dim DecryptedStream As New MemoryStream
		DecryptedStream.Write(BytesToDecrypt, 0, BytesActuallyRead)
		DecryptedStream.Seek(0, System.IO.SeekOrigin.Begin)
		Return DecryptedStream
	End Function


	'DES3Encryption
	Private m_KeyDES3 As Byte()
	Private m_IVDES3 As Byte()

	Friend Property PassPhraseDES3 As String
		Get
			Return ""
		End Get
		Set(value As String)
			Dim MySHA256 As New SHA256Managed
			m_KeyDES3 = MySHA256.ComputeHash(BytesFromString(value))
			Dim IVstr As String = Convert.ToBase64String(m_KeyDES3)
			m_IVDES3 = Encoding.ASCII.GetBytes(IVstr.Remove(0, IVstr.Length - 16))
			'TRIPLE DES KEY is 192bit(24byte),IV is 64bit(8byte)
			ReDim Preserve m_KeyDES3(23)
			ReDim Preserve m_IVDES3(7)
		End Set
	End Property

	' DES3Encryption
	' Instance Functions.
	'Encrypts a stream.
	Public Function EncryptStreamDES3(ByVal PlainStream As MemoryStream) As MemoryStream
		Dim outStream As New MemoryStream
		Dim objDES3 As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
		objDES3.Key = m_KeyDES3
		objDES3.IV = m_IVDES3
		' Create an Encryptor.
		Dim desEncrypt As ICryptoTransform = objDES3.CreateEncryptor()
		'Initiate the New CryptoStream Using Our OutStream and our Encryptor.
		Dim csEncrypt As New CryptoStream(outStream, desEncrypt, CryptoStreamMode.Write)
		Dim bytesToEncrypt() As Byte = PlainStream.ToArray()
		csEncrypt.Write(bytesToEncrypt, 0, PlainStream.Length)
		csEncrypt.FlushFinalBlock()
		csEncrypt.Close()
		Return New MemoryStream(outStream.ToArray())
	End Function

	'Decrypts an encrypted stream.
	Public Function DecryptStreamDES3(ByVal EncryptedStream As MemoryStream) As MemoryStream
		Dim objDES3 As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider 
		objDES3.Key = m_KeyDES3
		objDES3.IV = m_IVDES3
		' Create a Decryptor.
		Dim desDecrypt As ICryptoTransform = objDES3.CreateDecryptor()
		'Initiate the New CryptoStream Using Our Inputstream and Decryptor.
		Dim csEncrypt As New CryptoStream(EncryptedStream, desDecrypt, CryptoStreamMode.Read)
		Dim BytesToDecrypt(EncryptedStream.Length - 1) As Byte
		Dim BytesActuallyRead As Integer
		BytesActuallyRead = csEncrypt.Read(BytesToDecrypt, 0, EncryptedStream.Length)
		csEncrypt.Close()
		Dim DecryptedStream As New MemoryStream
		DecryptedStream.Write(BytesToDecrypt, 0, BytesActuallyRead)
		DecryptedStream.Seek(0, System.IO.SeekOrigin.Begin)
		Return DecryptedStream
	End Function


	Private m_KeyAES As Byte()
	Private m_IVAES As Byte()

	Friend Property PassPhraseAES As String
		Get
			Return ""
		End Get
		Set(value As String)
			Dim MySHA256 As New SHA256Managed
			m_KeyAES = MySHA256.ComputeHash(BytesFromString(value))
			Dim IVstr As String = Convert.ToBase64String(m_KeyAES)
			m_IVAES = Encoding.ASCII.GetBytes(IVstr.Remove(0, IVstr.Length - 16))
		End Set
	End Property

	' AESEncryption
	' Instance Functions.
	' Encrypts a stream using AES algorithm.
	Public Function EncryptStreamAES(ByVal PlainStream As MemoryStream) As MemoryStream
		Dim outStream As New MemoryStream
		Dim objAES As AesManaged = New AesManaged
		objAES.Key = m_KeyAES
		objAES.IV = m_IVAES
		' Create an Encryptor.
		Dim desEncrypt As ICryptoTransform = objAES.CreateEncryptor()
		'Initiate the New CryptoStream Using Our OutStream and our Encryptor.
		Dim csEncrypt As New CryptoStream(outStream, desEncrypt, CryptoStreamMode.Write)
		Dim bytesToEncrypt() As Byte = PlainStream.ToArray()
		csEncrypt.Write(bytesToEncrypt, 0, PlainStream.Length)
		csEncrypt.FlushFinalBlock()
		Return outStream
	End Function

	'Decrypts an encrypted stream.
	Public Function DecryptStreamAES(ByVal EncryptedStream As MemoryStream) As MemoryStream
		Try
			Dim objAES As AesManaged = New AesManaged
			objAES.Key = m_KeyAES
			objAES.IV = m_IVAES
			' Create a Decryptor.
			Dim desDecrypt As ICryptoTransform = objAES.CreateDecryptor()
			'Initiate the New CryptoStream Using Our Inputstream and Decryptor.
			Dim csEncrypt As New CryptoStream(EncryptedStream, desDecrypt, CryptoStreamMode.Read)
			Dim BytesToDecrypt(EncryptedStream.Length - 1) As Byte
			Dim BytesActuallyRead As Integer
			BytesActuallyRead = csEncrypt.Read(BytesToDecrypt, 0, EncryptedStream.Length)
			csEncrypt.Close()
			Dim DecryptedStream As New MemoryStream
			DecryptedStream.Write(BytesToDecrypt, 0, BytesActuallyRead)
			DecryptedStream.Seek(0, System.IO.SeekOrigin.Begin)
			Return DecryptedStream
		Catch ex As Security.Cryptography.CryptographicException
			'badPassword or something...
			Return Nothing
		End Try
	End Function


	'SHA2 Hash
	'Generates a sha-2 hash for a stream.
	Public Shared Function GenerateSHA2Hash(ByVal PlainStream As IO.Stream) As Byte()
		Dim MySHA256 As New SHA256Managed
		Return MySHA256.ComputeHash(PlainStream)
	End Function

	'Generates a sha-2 hash for a string.
	Public Shared Function GenerateSHA2Hash(ByVal str As String) As Byte()
		Dim MySHA256 As New SHA256Managed
		Return MySHA256.ComputeHash(BytesFromString(str))
	End Function

	'gets bytes from string
	Friend Shared Function BytesFromString(InputStr As String) As Byte()
		Dim unicode As New UnicodeEncoding
		Return unicode.GetBytes(InputStr)
	End Function

	Public Shared Function GetNewChallenge() As String
        Return "XR-" & (New Random).Next(0, 99999999).ToString("00-00-00-00")
	End Function

	Public Shared Function ResponseFromChallenge(str As String) As String
		'ok so we're given a string like ChallengeID:ChallengeValue
		Return (Math.Abs(BitConverter.ToInt32(GenerateSHA2Hash(New IO.MemoryStream(System.Text.Encoding.ASCII.GetBytes(str & "salt"))), 0)) Mod 999999999).ToString("000-000-000")
	End Function
End Class
