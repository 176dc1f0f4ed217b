Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

Namespace VelnoMex.Utils
Public Class Simple3Des
    Dim TripleDes As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Hashes the UTF-16 bytes of c with SHA-1 (20 bytes) and resizes the result to d bytes. ReDim
    ''' Preserve cuts off extra bytes, or fills with zeros when d is larger than 20.
    ''' </summary>
    Private Function TruncateHash(ByVal c As String, ByVal d As Int32) As Byte()
        Dim sha1 As New SHA1CryptoServiceProvider
        Dim data As Byte() = System.Text.Encoding.Unicode.GetBytes(c)
        Dim result As Byte() = sha1.ComputeHash(data)
        ReDim Preserve result(d - 1)
        Return result
    End Function

    Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        ' The IV comes from hashing a constant, so it is the same for every key and every
        ' instance.
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)

    End Sub
    ''' <summary>
    ''' Sends the UTF-16 bytes through the encryptor into memory. FlushFinalBlock must run before
    ''' ms.ToArray, or the padded last block would be missing from the Base64 output.
    ''' </summary>
    Public Function EncryptData(ByVal plaintext As String) As String
        Dim Buffer As Byte() = System.Text.Encoding.Unicode.GetBytes(plaintext)
        Dim ms As New MemoryStream()
        Dim CryptStream As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
        CryptStream.Write(Buffer, 0, Buffer.Length)
        CryptStream.FlushFinalBlock()
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    ''' <summary>
    ''' Reverses EncryptData: Base64-decodes, decrypts, and FlushFinalBlock checks and removes the
    ''' padding. It must use the same key string that was used to encrypt.
    ''' </summary>
    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim Buffer As Byte() = Convert.FromBase64String(encryptedtext)
        Dim ms As New MemoryStream()
        Dim CryptStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
        CryptStream.Write(Buffer, 0, Buffer.Length)
        CryptStream.FlushFinalBlock()
        Return System.Text.Encoding.Unicode.GetString(ms.ToArray)
    End Function
End Class
End Namespace
