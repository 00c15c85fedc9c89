Imports System.Security.Cryptography
Imports System.Text

Namespace Cryptography
''' <summary>
''' Triple DES over UTF-8 text, Base64 on the outside. The key is the MD5 hash of Key and the
''' initialisation vector the first 8 bytes of the MD5 hash of IV, so any strings serve; both are
''' shared by the whole program. The same Key and IV must decrypt what they encrypted.
''' </summary>
Public Class TripleDES
    Public Shared Property Key As String = ""
    Public Shared Property IV As String = ""

    Public Shared Function Encrypt(ByVal plainText As String) As String
        Return Transform(plainText, Key, IV, True)
    End Function

    Public Shared Function Decrypt(ByVal cipherText As String) As String
        Return Transform(cipherText, Key, IV, False)
    End Function

    ''' <summary>
    ''' Text that is not Base64, or was encrypted under another key, throws FormatException or
    ''' CryptographicException.
    ''' </summary>
    Friend Shared Function Transform(ByVal text As String, ByVal keyText As String, ByVal ivText As String, ByVal encrypting As Boolean) As String
        Using md5 As New MD5CryptoServiceProvider(), des As New TripleDESCryptoServiceProvider()
            des.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(If(keyText, "")))
            des.IV = md5.ComputeHash(Encoding.UTF8.GetBytes(If(ivText, ""))).Take(8).ToArray()
            If encrypting Then
                Dim data = Encoding.UTF8.GetBytes(text)
                Return Convert.ToBase64String(des.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
            End If
            Dim cipher = Convert.FromBase64String(text)
            Return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(cipher, 0, cipher.Length))
        End Using
    End Function
End Class

''' <summary>
''' Decrypts Content in place with the chosen algorithm and outer encoding, under the shared Key.
''' </summary>
Public Class Crypto
    Public Enum Algorithm
        TripleDES
    End Enum
    Public Enum EncodingType
        BASE_64
    End Enum

    Public Shared Property Key As String = ""
    Public Shared Property EncryptionAlgorithm As Algorithm = Algorithm.TripleDES
    Public Shared Property Encoding As EncodingType = EncodingType.BASE_64
    Public Shared Property Content As String = ""

    Public Shared Sub DecryptString()
        Content = TripleDES.Transform(Content, Key, "", False)
    End Sub
End Class
End Namespace
