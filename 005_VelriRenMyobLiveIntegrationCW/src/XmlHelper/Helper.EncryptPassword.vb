Imports System.Security.Cryptography
Imports System.Text

Namespace XmlHelper
    Partial Public Class Helper

        ''' <summary>
        ''' Encrypts the PSA password with the client token's guid, so the password never travels as
        ''' plain text. Key and vector are derived from the guid; the result is hex, safe in a query
        ''' string.
        ''' </summary>
        Public Shared Function EncryptPassword(oClientGuid As String, oPassword As String) As String
            Dim derive As New Rfc2898DeriveBytes(oClientGuid, Encoding.ASCII.GetBytes(oClientGuid), 1000)
            Using aes As Aes = Aes.Create()
                aes.Key = derive.GetBytes(32)
                aes.IV = derive.GetBytes(16)
                Using encryptor As ICryptoTransform = aes.CreateEncryptor()
                    Dim plain As Byte() = Encoding.UTF8.GetBytes(If(oPassword, String.Empty))
                    Dim cipher As Byte() = encryptor.TransformFinalBlock(plain, 0, plain.Length)
                    Return BitConverter.ToString(cipher).Replace("-", String.Empty)
                End Using
            End Using
        End Function

    End Class
End Namespace
