Imports System.Security.Cryptography

''' <summary>
''' Encryption of the program's own data texts (licence and parameter files, stored passwords):
''' AES with a key derived from the caller's key, written as Base64 with an HMAC, so a damaged
''' text fails to decrypt instead of giving garbage.
''' </summary>
Public Class Strings

    Private Const SIMPLEKEY As String = "oblaDor.Strings"

    Public Shared Function EncryptString(Key As String, Value As String) As String
        Dim KeyBytes As Byte() = DeriveKey(Key)
        Dim Plain As Byte() = System.Text.Encoding.UTF8.GetBytes(Value)
        Using Cipher As Aes = Aes.Create()
            Cipher.Key = KeyBytes.Take(32).ToArray
            Dim Data As Byte() = Cipher.IV.Concat(Cipher.CreateEncryptor.TransformFinalBlock(Plain, 0, Plain.Length)).ToArray
            Return Convert.ToBase64String(Data.Concat(Mac(KeyBytes, Data)).ToArray)
        End Using
    End Function

    ''' <summary>
    ''' An empty text gives an empty text (a field never written). A damaged text throws a
    ''' FormatException or CryptographicException.
    ''' </summary>
    Public Shared Function DecryptString(Key As String, Value As String) As String
        If Value = "" Then Return ""
        Dim KeyBytes As Byte() = DeriveKey(Key)
        Dim Bytes As Byte() = Convert.FromBase64String(Value)
        Dim Data As Byte() = Bytes.Take(Bytes.Length - 32).ToArray
        If Data.Length < 16 OrElse Not Mac(KeyBytes, Data).SequenceEqual(Bytes.Skip(Data.Length)) Then
            Throw New CryptographicException("Der verschlüsselte Text ist beschädigt.")
        End If
        Using Cipher As Aes = Aes.Create()
            Cipher.Key = KeyBytes.Take(32).ToArray
            Cipher.IV = Data.Take(16).ToArray
            Return System.Text.Encoding.UTF8.GetString(Cipher.CreateDecryptor.TransformFinalBlock(Data, 16, Data.Length - 16))
        End Using
    End Function

    ''' <summary>Like DecryptString, with the library's own fixed key.</summary>
    Public Shared Function DecryptStringSimple(Value As String) As String
        Return DecryptString(SIMPLEKEY, Value)
    End Function

    ' 32 bytes AES key, then 32 bytes HMAC key
    Private Shared Function DeriveKey(Key As String) As Byte()
        Using Derive As New Rfc2898DeriveBytes(Key, System.Text.Encoding.UTF8.GetBytes(SIMPLEKEY), 1000)
            Return Derive.GetBytes(64)
        End Using
    End Function

    Private Shared Function Mac(KeyBytes As Byte(), Data As Byte()) As Byte()
        Using Hmac As New HMACSHA256(KeyBytes.Skip(32).ToArray)
            Return Hmac.ComputeHash(Data)
        End Using
    End Function

End Class
