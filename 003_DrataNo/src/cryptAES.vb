Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

''' <summary>
''' Manage AES 256 encryption / decryption, available only Base64 strings.
''' </summary>
Public Class cryptAES
	Public Class Aes256Base64Encrypter

		''' <summary>
		''' Encrypt the given plain text using the specified secret key.
		''' </summary>
		''' <param name="plainText">The text to encrypt.</param>
		''' <param name="secretKey">The secret key used to encrypt the specified text.</param>
		''' <returns>Returns an encrypted string, Base64 string format.</returns>
		Public Function Encrypt(plainText As String, secretKey As String) As String
			Using memoryStream As New MemoryStream
				Dim algorithm As RijndaelManaged = getAlgorithm(secretKey)

				Using cryptoStream As New CryptoStream(memoryStream, algorithm.CreateEncryptor, CryptoStreamMode.Write)
					Dim plainBytes() As Byte = Encoding.Unicode.GetBytes(plainText)

					cryptoStream.Write(plainBytes, 0, plainBytes.Length)
					cryptoStream.FlushFinalBlock()
					Return Convert.ToBase64String(memoryStream.ToArray)
				End Using
			End Using
		End Function

		''' <summary>
		''' Decrypt the given Base64 string using the specified secret key.
		''' </summary>
		''' <param name="encryptedBytes">The bytes we have to decrypt represented by a Base64 string.</param>
		''' <param name="secretKey">The secret key used to decrypt the specified text.</param>
		''' <returns>Returns a decrypted string.</returns>    
		Public Function Decrypt(encryptedBytes As String, secretKey As String) As String
			Using memoryStream As New MemoryStream(Convert.FromBase64String(encryptedBytes))
				Dim algorithm As RijndaelManaged = getAlgorithm(secretKey)

				Using cryptoStream As New CryptoStream(memoryStream, algorithm.CreateDecryptor, CryptoStreamMode.Read)
					Dim plainBytes(memoryStream.Length - 1) As Byte
					' A read may return fewer bytes than asked for, so it is repeated until the end.
					Dim plainCount As Integer = 0, gelesen As Integer
					Do
						gelesen = cryptoStream.Read(plainBytes, plainCount, plainBytes.Length - plainCount)
						plainCount += gelesen
					Loop While gelesen > 0

					Return Encoding.Unicode.GetString(plainBytes, 0, plainCount)
				End Using
			End Using
		End Function

		''' <summary>
		''' Build the necessary algorithm to encrypt or decrypt.
		''' </summary>
		''' <param name="secretKey">The secret key used to create the algorithm.</param>
		''' <returns>A Rijndael Managed instance.</returns>
		Private Function getAlgorithm(secretKey As String) As RijndaelManaged
			Dim derivedBytes As New Rfc2898DeriveBytes(secretKey, Encoding.Unicode.GetBytes("VQtK1hREYQFS9Nswt7mH"))
			getAlgorithm = New RijndaelManaged()

			getAlgorithm.KeySize = 256
			getAlgorithm.IV = derivedBytes.GetBytes(getAlgorithm.BlockSize / 8)
			getAlgorithm.Key = derivedBytes.GetBytes(getAlgorithm.KeySize / 8)
			getAlgorithm.Padding = PaddingMode.PKCS7
		End Function
	End Class
End Class


''' <summary>
''' Velbenor Cryptographic module
''' </summary>
Friend Class inxCrypt
#Region "Encrypt / Decrypt"

	' Salt used to derive key and IV from the password.
	Private Const SALT = "c9980cd3-1dd8-4972-a30d-cacc54cca004"



	''' <summary>
	''' Verschlüsselt einen Text mittels URL Aes Standard.
	''' Damit kann ein URL-Encoding gesondert durchgeführt werden.
	''' </summary>
	''' <param name="input">Text zum Verschlüsseln</param>
	''' <param name="Pass">Kennwort</param>
	''' <returns>Base64 kodierter Text als String</returns>
	''' <remarks>https://stackoverflow.com/questions/3101689/url-and-aes</remarks>
	Friend Shared Function Encrypt(input As String, Pass As String) As String

		Dim inputBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(input)

		' Create instance of AesManaged for AES encryption routine 
		Dim aes As New System.Security.Cryptography.AesManaged()

		' Generate hash from pass (password) using salt and obtain key sent to AesManaged.Key (property) 
		Dim saltBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(SALT)
		Dim rfcObj As New System.Security.Cryptography.Rfc2898DeriveBytes(Pass, saltBytes, 1000)

		' AesManaged only supports a single block and key size, describe here my block and key maximum size support
		aes.BlockSize = aes.LegalBlockSizes(0).MaxSize
		aes.KeySize = aes.LegalKeySizes(0).MaxSize

		aes.Key = rfcObj.GetBytes(aes.KeySize / 8)
		aes.IV = rfcObj.GetBytes(aes.BlockSize / 8)

		' Create instance of ICryptoTransform for performing encryption.
		Dim transform As System.Security.Cryptography.ICryptoTransform = aes.CreateEncryptor()

		' Create instance of MemoryStream to hold encrypted data 
		Dim memoryStream As New System.IO.MemoryStream

		' Create instance of CryptoStream to control flow of encrypted data 
		Dim cryptoStream As New System.Security.Cryptography.CryptoStream(memoryStream, transform, System.Security.Cryptography.CryptoStreamMode.Write)

		' Write encrypted data to Memory Stream 
		cryptoStream.Write(inputBytes, 0, inputBytes.Length)

		' Update the state and clear the current CryptoStream..

		cryptoStream.Flush()
		cryptoStream.Close()

		' Result - encrypted data 
		Dim encBytes As Byte() = memoryStream.ToArray()

		' Base64 encoding 
		Dim encText As String = Convert.ToBase64String(encBytes)

		memoryStream.Close()

		Return encText

	End Function

	''' <summary>
	''' Entschlüsseln eines base64 kodierten Text mittels AES Verschlüsselung.
	''' Damit kann ein URL-Encoding gesondert durchgeführt werden.
	''' </summary>
	''' <param name="base64Input">Base64 kodierter, verschlüsselter Text</param>
	''' <param name="Pass">Kennwort</param>
	''' <returns>Entschlüsselter Text als UTF8 String</returns>
	''' <remarks>https://stackoverflow.com/questions/3101689/url-and-aes</remarks>
	Friend Shared Function Decrypt(ByVal base64Input As String, Pass As String) As String

		Dim inputBytes As Byte() = Convert.FromBase64String(base64Input)

		' Salt bytes (must be the same as the ones used for encryption) 
		Dim saltBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(SALT)

		' Generate hash from pass and salt
		Dim rfcObj As New System.Security.Cryptography.Rfc2898DeriveBytes(Pass, saltBytes)

		' Create instance of AesManaged for AES encryption routine 
		Dim aes As New System.Security.Cryptography.AesManaged()

		' AesManaged only supports a single block and key size, describe here my block and key maximum size support
		aes.BlockSize = aes.LegalBlockSizes(0).MaxSize
		aes.KeySize = aes.LegalKeySizes(0).MaxSize

		' Configure key and hash 
		aes.Key = rfcObj.GetBytes(aes.KeySize / 8)
		aes.IV = rfcObj.GetBytes(aes.BlockSize / 8)

		' Create instance of ICryptoTransform for performing decryption.
		Dim transform As System.Security.Cryptography.ICryptoTransform = aes.CreateDecryptor()

		' Create instance of MemoryStream to write decrypted data 
		Dim memoryStream As New System.IO.MemoryStream()

		' Create instance of CryptoStream to control flow of data. 
		Dim cryptoStream As New System.Security.Cryptography.CryptoStream(memoryStream, transform, System.Security.Cryptography.CryptoStreamMode.Write)

		' Write decoded data 
		cryptoStream.Write(inputBytes, 0, inputBytes.Length)

		' Update state and clear current CryptoStream range 
		cryptoStream.Flush()
		cryptoStream.Close()

		' Result 
		Dim outArray As Byte() = memoryStream.ToArray()

		' Convert UTF8 string 
		Dim sOut As String = System.Text.Encoding.UTF8.GetString(outArray, 0, outArray.Length)

		memoryStream.Close()

		Return sOut

	End Function

#End Region

End Class
