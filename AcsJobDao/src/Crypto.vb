Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Reads back the passwords kept in TMTN_SYNC_FLOW.SFW_PASSWORD: Base64 of a 16-byte IV followed by the
''' AES-CBC cipher text, under the SHA-256 of the key the caller passes.
''' </summary>
Public Class Crypto

    Public Shared Function Decrypt(Cipher As String, Key As String) As String
        Dim Data As Byte() = Convert.FromBase64String(Cipher)
        Using Algorithm As Aes = Aes.Create()
            Using Sha As SHA256 = SHA256.Create()
                Algorithm.Key = Sha.ComputeHash(Encoding.UTF8.GetBytes(Key))
            End Using
            Algorithm.IV = Data.Take(16).ToArray()
            Using Decryptor = Algorithm.CreateDecryptor()
                Return Encoding.UTF8.GetString(Decryptor.TransformFinalBlock(Data, 16, Data.Length - 16))
            End Using
        End Using
    End Function

End Class
