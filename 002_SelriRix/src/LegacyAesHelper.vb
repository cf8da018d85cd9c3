Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Friend Class LegacyAesHelper
    'Encrypts the value 'original' with the key 'password'
    'No checks made at all by this class. Any checks (did it encrypt properly,
    'have supplied correct password etc) must be made before calling this function.
    Friend Shared Function EncryptAes(ByVal original As String, ByVal password As String) As String
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(original)
        Dim salt As [Byte]() = System.Text.Encoding.UTF8.GetBytes("LEGACY_SALT_PLACEHOLDER")
        Dim pdb As New Rfc2898DeriveBytes(password, salt, 1000)
        'Create my managed AES encoder
        Dim AES As New AesManaged()
        'Create the Block size the system will use
        AES.BlockSize = AES.LegalBlockSizes(0).MaxSize
        'Create the key size the system will use
        AES.KeySize = AES.LegalKeySizes(0).MaxSize
        'Set the key and IV the AES algorythm will use
        AES.Key = pdb.GetBytes(CInt(AES.KeySize / 8))
        AES.IV = pdb.GetBytes(CInt(AES.BlockSize / 8))
        'Create my encoder
        Dim ENCODER As ICryptoTransform = AES.CreateEncryptor()
        'Create my clear buffer
        Dim tempstream As New MemoryStream()
        Dim encStream As New CryptoStream(tempstream, ENCODER, CryptoStreamMode.Write)
        encStream.Write(bytes, 0, bytes.Length)
        encStream.Flush()
        encStream.Close()
        'Actually encode the value
        Dim EINFO As Byte() = tempstream.ToArray()
        Dim EINFO1 As String = Convert.ToBase64String(EINFO)
        tempstream.Close()
        'Return the value as an encoded string
        Return EINFO1
    End Function

    'Decrypts the value 'original' with the key 'password'
    'No checks made at all by this class. Any checks (did it decrypt properly,
    'have supplied correct password etc) must be made before calling this function.
    Friend Shared Function DecryptAes(ByVal original As String, ByVal password As String) As String
        Dim bytes As Byte() = Convert.FromBase64String(original)
        'Set up the algorythm to decode using the key 'password' supplied
        Dim salt As [Byte]() = System.Text.Encoding.UTF8.GetBytes("LEGACY_SALT_PLACEHOLDER")
        Dim pdb As New Rfc2898DeriveBytes(password, salt)
        'Create my managed AES decoder
        Dim AES As New AesManaged()
        'Create the Block size the system will use
        AES.BlockSize = AES.LegalBlockSizes(0).MaxSize
        'Create the key size the system will use
        AES.KeySize = AES.LegalKeySizes(0).MaxSize
        'Set the key and IV the AES algorythm will use
        AES.Key = pdb.GetBytes(CInt(AES.KeySize / 8))
        AES.IV = pdb.GetBytes(CInt(AES.BlockSize / 8))
        'Create my decoder
        Dim Decoder As ICryptoTransform = AES.CreateDecryptor()
        'Create my clear buffer
        Dim tempstream As New MemoryStream()
        Dim encStream As New CryptoStream(tempstream, Decoder, CryptoStreamMode.Write)
        encStream.Write(bytes, 0, bytes.Length)
        encStream.Flush()
        encStream.Close()
        'Actually decode the value
        Dim DBUFF As Byte() = tempstream.ToArray()
        'Turn it in to our VALUE
        Dim returnvalue As String = System.Text.Encoding.UTF8.GetString(DBUFF, 0, DBUFF.Length)
        tempstream.Close()
        'Return the decoded string
        Return returnvalue
    End Function

End Class
