Imports System.IO
Imports System.Xml.Serialization
Imports Cyvorix.Framework.Crypto

Partial Public Class LicenseValidatorMulti(Of T)

    ''' <summary>
    ''' Decrypts a LicenseValidationEntity value from string.
    ''' </summary>
    ''' <remarks>A value that cannot be decrypted or read raises DeserialisationError and gives the
    ''' handler's Value, by default the default (invalid) result, unless the handler sets ReThrow.</remarks>
    Public Function EncryptedStringToValidation(encryptedValidation As String) As LicenseValidationMultiEntity(Of T)
        Dim serialiser As New XmlSerializer(GetType(LicenseValidationMultiEntity(Of T)))
        Dim CryptoSystem As New SimpleCryptography(_KeyAndIV)

        Using memStream As New MemoryStream()
            Try
                Dim xmlBytes As Byte() = CryptoSystem.Decrypt(Convert.FromBase64String(encryptedValidation))
                memStream.Write(xmlBytes, 0, xmlBytes.Length)
                memStream.Position = 0
                Return CType(serialiser.Deserialize(memStream), LicenseValidationMultiEntity(Of T))
            Catch ex As Exception
                Dim args As New DeserialisationErrorEventArgsMulti(Of T)(ex, memStream, CreateDefaultCachedResult())
                RaiseEvent DeserialisationError(Me, args)
                If args.ReThrow Then Throw
                Return args.Value
            End Try
        End Using
    End Function

End Class
