Imports System.IO
Imports System.Security.Cryptography

Public NotInheritable Class TripleDesEncryptor

    Private provider As New TripleDESCryptoServiceProvider
    Public Sub New(ByVal passPhrase As String)

        ' make key/iv
        provider.Key = MakeKey(passPhrase, provider.KeySize \ 8)
        provider.IV = MakeKey("", provider.BlockSize \ 8)

    End Sub

    Private Function MakeKey(ByVal secret As String, ByVal length As Integer) As Byte()
        ' use SHA-1 to hash password to cryptographically strong bytes
        Dim sha1 As New SHA1CryptoServiceProvider
        Dim password As Byte()
        Dim key As Byte()
        password = System.Text.Encoding.Unicode.GetBytes(secret)
        key = sha1.ComputeHash(password)

        ' extend the key length by repeating the hash
        ' (this would be done better with PBKDF1/2)
        ' this method here is weaker than a good PBKDF1/2
        ' this will be really sensitive to changes
        ' in system.text.encoding and hashing algorithm used
        ReDim Preserve key(length - 1)
        Return key
    End Function

    Public Function Encrypt(ByVal plainText As String) As String
        Dim encryptStream As CryptoStream

        ' string to bytes
        Dim data As Byte() = System.Text.Encoding.Unicode.GetBytes(plainText)

        ' use a memory stream as target
        Dim output As New MemoryStream

        ' write encrypted data
        encryptStream = New CryptoStream(output, provider.CreateEncryptor, CryptoStreamMode.Write)
        encryptStream.Write(data, 0, data.Length)
        encryptStream.FlushFinalBlock()

        ' string of bytes to a base64 string
        Return Convert.ToBase64String(output.ToArray)
    End Function

    Public Function Decrypt(ByVal encryptedText As String) As String
        Dim decryptStream As CryptoStream

        ' base64 as bytes
        Dim data As Byte() = Convert.FromBase64String(encryptedText)

        ' use a memory stream as target
        Dim output As New MemoryStream

        ' write readable data
        decryptStream = New CryptoStream(output, provider.CreateDecryptor, CryptoStreamMode.Write)
        decryptStream.Write(data, 0, data.Length)
        decryptStream.FlushFinalBlock()

        Return System.Text.Encoding.Unicode.GetString(output.ToArray)
    End Function

End Class
