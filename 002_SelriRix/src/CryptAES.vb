Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts text to a Base64 string and back with AES-256, deriving both key and IV from a
''' passphrase through PBKDF2. Encrypt and Decrypt each call GetAlgorithm with the passphrase, so
''' the same passphrase always yields the same key and IV; text is handled as UTF-16 bytes.
''' </summary>
Public Class cryptAES
    Public Class Aes256Base64Encrypter
        Public Function Encrypt(plainText As String, secretKey As String) As String
            Using buffer As New MemoryStream()
                Dim algorithm As RijndaelManaged = GetAlgorithm(secretKey)

                Using stream As New CryptoStream(buffer, algorithm.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim bytesToEncrypt As Byte() = Encoding.Unicode.GetBytes(plainText)
                    stream.Write(bytesToEncrypt, 0, bytesToEncrypt.Length)
                    ' FlushFinalBlock writes the PKCS7-padded last block; without it the buffer
                    ' would lack the final bytes before ToArray copies them.
                    stream.FlushFinalBlock()
                    Return Convert.ToBase64String(buffer.ToArray())
                End Using
            End Using
        End Function

        Public Function Decrypt(encryptedBytes As String, secretKey As String) As String
            Using buffer As New MemoryStream(Convert.FromBase64String(encryptedBytes))
                Dim algorithm As RijndaelManaged = GetAlgorithm(secretKey)

                Using stream As New CryptoStream(buffer, algorithm.CreateDecryptor(), CryptoStreamMode.Read)
                    ' The plaintext left after padding is removed is never longer than the
                    ' ciphertext, so the ciphertext length is enough room for it.
                    Dim bytesToDecrypt As Byte() = New Byte(CInt(buffer.Length - 1)) {}
                    ' A read may return fewer bytes than asked for, so it is repeated until the end.
                    Dim bytesDecrypted As Integer = 0, bytesRead As Integer
                    Do
                        bytesRead = stream.Read(bytesToDecrypt, bytesDecrypted, bytesToDecrypt.Length - bytesDecrypted)
                        bytesDecrypted += bytesRead
                    Loop While bytesRead > 0
                    Return Encoding.Unicode.GetString(bytesToDecrypt, 0, bytesDecrypted)
                End Using
            End Using
        End Function

        Private Function GetAlgorithm(secretKey As String) As RijndaelManaged
            Dim derivedBytes As New Rfc2898DeriveBytes(secretKey, Encoding.Unicode.GetBytes("ENCRYPTER_SALT_PLACEHOLDER"))
            Dim algorithm As New RijndaelManaged()
            algorithm.KeySize = 256
            ' BlockSize defaults to 128 bits, so the IV takes the first 16 derived bytes and the
            ' key the next 32; swapping these two calls would change both.
            algorithm.IV = derivedBytes.GetBytes(CType(algorithm.BlockSize / 8, Integer))
            algorithm.Key = derivedBytes.GetBytes(CType(algorithm.KeySize / 8, Integer))
            algorithm.Padding = PaddingMode.PKCS7
            Return algorithm
        End Function
    End Class

End Class
