Imports System.Reflection
Imports System.IO
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography

''' <summary>
''' This class handles the encryption and decryption process.
''' </summary>
''' <remarks>
''' 	Dim encrypter As New SimpleCryptography(passphrase, salt)
''' 	Dim encryptedMessage As String = encrypter.Encrypt(message)
'''     Dim decryptedMessage As String = encrypter.Decrypt(encryptedMessage)
''' </remarks>
Public Class SimpleCryptography
	#Region " Member Variables "

	Private _Key() As Byte
	Private _IV() As Byte

	Private Const BlockAndKeySize As Integer = 32

	#End Region

	#Region " Constructors "

	''' <summary>
	''' Initialise the encrypter using the specified pass phrase. The salt is taken from
	''' the root assembly's company and product names. The encryption key and IV are
	''' generated as a hash of this data.
	''' </summary>
	''' <param name="passphrase"></param>
	Public Sub New(ByVal passphrase As String)
		' sanity check
		If passphrase Is Nothing OrElse passphrase = String.Empty Then
			Throw New ArgumentNullException("passphrase")
		End If

		InitialiseKeyAndIv(passphrase, GetRootAssemblyCompanyName() & GetRootAssemblyProductName())
	End Sub

	''' <summary>
	''' Initialise the encrypter using the specified pass phrase and salt. The
	''' encryption key and IV are generated as a hash of this data.
	''' </summary>
	''' <param name="passphrase"></param>
	''' <param name="salt"></param>
	Public Sub New(ByVal passphrase As String, ByVal salt As String)
		' sanity check
		If passphrase Is Nothing OrElse passphrase = String.Empty Then
			Throw New ArgumentNullException("passphrase")
		End If

		If salt Is Nothing OrElse salt = String.Empty Then
			Throw New ArgumentNullException("salt")
		End If

		InitialiseKeyAndIv(passphrase, salt)
	End Sub

	''' <summary>
	''' Initialise the encrypter with a specific key and IV. This is useful if you
	''' need to persist the key and IV and reuse them.
	''' </summary>
	''' <param name="key"></param>
	''' <param name="iv"></param>
	Public Sub New(ByVal key As Byte(), ByVal iv As Byte())
		If key Is Nothing Then
			Throw New ArgumentNullException("key")
		End If

		If iv Is Nothing Then
			Throw New ArgumentNullException("iv")
		End If

		If key.Length <> BlockAndKeySize Then
			Throw New ArgumentException("The key byte array must be " & BlockAndKeySize.ToString() & " bytes long. Actual value is '" & key.Length.ToString() & "' bytes long.")
		End If

		If iv.Length <> BlockAndKeySize Then
			Throw New ArgumentException("The iv byte array must be " & BlockAndKeySize.ToString() & " bytes long. Actual value is '" & iv.Length.ToString() & "' bytes long.")
		End If

		_Key = key
		_IV = iv
	End Sub

	''' <summary>
	''' Initialise the encrypter with a specific key and IV. This is useful if you
	''' need to persist the key and IV and reuse them.
	''' </summary>
	''' <param name="keyAndIv"></param>
	Public Sub New(ByVal keyAndIv As KeyAndIV)
		If keyAndIv Is Nothing Then
			Throw New ArgumentNullException("keyAndIv")
		End If

		If keyAndIv.Key Is Nothing Then
			Throw New ArgumentNullException("keyAndIv.Key")
		End If

		If keyAndIv.IV Is Nothing Then
			Throw New ArgumentNullException("keyAndIv.IV")
		End If

		If keyAndIv.Key.Length <> BlockAndKeySize Then
			Throw New ArgumentException("The key byte array must be " & BlockAndKeySize.ToString() & " bytes long. Actual value is '" & keyAndIv.Key.Length.ToString() & "' bytes long.")
		End If

		If keyAndIv.IV.Length <> BlockAndKeySize Then
			Throw New ArgumentException("The iv byte array must be " & BlockAndKeySize.ToString() & " bytes long. Actual value is '" & keyAndIv.IV.Length.ToString() & "' bytes long.")
		End If

		_Key = keyAndIv.Key
		_IV = keyAndIv.IV
	End Sub

	#End Region

	#Region " Key And IV Initialisation "

	Private Sub InitialiseKeyAndIv(ByVal passphrase As String, ByVal salt As String)
		' Hash the passphrase and salt together using SHA512 to generate 512 bits
		Dim unicoder As New UnicodeEncoding()
		Dim hasher As New SHA512Managed()
		Dim hash() As Byte = hasher.ComputeHash(unicoder.GetBytes(salt + passphrase))

		' Setup the key and IV using the hash data
		_Key = New Byte(BlockAndKeySize - 1) {}
		_IV = New Byte(BlockAndKeySize - 1) {}

		Dim i As Integer

		' Pick the first 32 bytes for the key
		For i = 0 To _Key.Length - 1
			_Key(i) = hash(i)
		Next

		' Pick the last 32 bytes for the IV
		For i = 0 To _IV.Length - 1
			_IV(i) = hash(i + _Key.Length)
		Next
	End Sub

	#End Region

	#Region " Encrypt - string, returns base64 string "

	''' <summary>
	''' Encrypt the message and return a base 64 string that represents the encrypted message.
	''' </summary>
	''' <param name="message">A string to encrypt.</param>
	''' <returns>A base 64 string representing the encrypted message.</returns>
	Public Function Encrypt(ByVal message As String) As String
		' sanity check
		If message Is Nothing Then
			Throw New ArgumentNullException("message")
		End If

		Dim encoder As New UnicodeEncoding()
		Return Convert.ToBase64String(Encrypt(encoder.GetBytes(message)))
	End Function

	#End Region

	#Region " Encrypt - byte array, returns byte array "

	''' <summary>
	''' Encrypt the message and return the encrypted message as a byte array.
	''' </summary>
	''' <param name="message">A byte array to encrypt.</param>
	''' <returns>A byte array representing the encrypted message.</returns>
	Public Function Encrypt(ByVal message As Byte()) As Byte()
		' sanity check
		If message Is Nothing Then
			Throw New ArgumentNullException("message")
		End If

		' Use RijndaelManaged as the AES implementation
		Dim rijn As New RijndaelManaged()

		' Set preferred sizes
		rijn.BlockSize = BlockAndKeySize * 8
		rijn.KeySize = BlockAndKeySize * 8

		' Create an encrypter
		Dim encrypter As ICryptoTransform = rijn.CreateEncryptor(_Key, _IV)

		' Setup the streams used for encryption
		Dim memStream As New MemoryStream()
		Dim cryptStream As New CryptoStream(memStream, encrypter, CryptoStreamMode.Write)

		' Write the encrypted message to the memory stream
		cryptStream.Write(message, 0, message.Length)
		cryptStream.FlushFinalBlock()

		' Convert the data in the memory stream to a byte array
		Return memStream.ToArray()
	End Function

	#End Region

	#Region " Decrypt - base64 string, returns string "

	''' <summary>
	''' Decrypt a base64 string that represents an encrypted message and 
	''' return the message.
	''' </summary>
	''' <param name="encryptedMessage">A base64 string representing the encrypted 
	''' message.</param>
	''' <returns>A string encoded using Unicode that represents the original encrypted message.</returns>
	Public Function Decrypt(ByVal encryptedMessage As String) As String
		' Sanity check
		If encryptedMessage Is Nothing Then
			Throw New ArgumentNullException("encryptedMessage")
		End If

		' Decrypt the bytes to a string
		Dim decodedMessage As Byte()
		Dim decoder As New UnicodeEncoding()

		Try
			decodedMessage = Decrypt(Convert.FromBase64String(encryptedMessage))
		Catch ex As FormatException
			Throw New CryptographicException("Unable to decrypt the message: the base64 string was not correctly formatted.", ex)
		End Try

		Return decoder.GetString(decodedMessage).Replace(Chr(0).ToString(), String.Empty)
	End Function

	#End Region

	#Region " Decrypt - bytes, returns byte array "

	''' <summary>
	''' Decrypt a byte array that represents an encrypted message and return the original message.
	''' </summary>
	''' <param name="encryptedMessage">A byte array representing the encrypted message.</param>
	''' <returns>A byte array that represents the original encrypted message.</returns>
	Public Function Decrypt(ByVal encryptedMessage As Byte()) As Byte()
		' Sanity check
		If encryptedMessage Is Nothing Then
			Throw New ArgumentNullException("encryptedMessage")
		End If

		' Setup the decrypter
		Dim resultBytes As Byte() = New Byte(encryptedMessage.Length - 1) {}
		Dim rijn As New RijndaelManaged()
		rijn.BlockSize = BlockAndKeySize * 8
		rijn.KeySize = BlockAndKeySize * 8

		Dim decrypter As ICryptoTransform = rijn.CreateDecryptor(_Key, _IV)
		Dim encryptedStream As New MemoryStream(encryptedMessage)
		Dim cryptStream As New CryptoStream(encryptedStream, decrypter, CryptoStreamMode.Read)

		' read the decrypted bytes from the decrypting stream
		' and place them in a byte array
		Dim totalRead As Integer = 0
		Dim bytesRead As Integer
		Try
			Do
				bytesRead = cryptStream.Read(resultBytes, totalRead, resultBytes.Length - totalRead)
				totalRead += bytesRead
			Loop While bytesRead > 0 AndAlso totalRead < resultBytes.Length
		Catch ex As CryptographicException
			Throw New CryptographicException("Unable to decrypt message. You may have used the incorrect passphrase.", ex)
		End Try

		ReDim Preserve resultBytes(totalRead - 1)
		Return resultBytes
	End Function

	#End Region

	#Region " Utility Functions "

	''' <summary>
	''' Convert a string representing a hexadecimal value into a byte array.
	''' </summary>
	''' <param name="hexString">A string representing a hexadecimal value.</param>
	''' <returns>A byte array.</returns>
	Public Shared Function HexStringToByteArray(ByVal hexString As String) As Byte()
		Dim tempHexString As String = hexString.Trim().ToLower()
		Dim startAt As Integer = tempHexString.IndexOf("0x")

		If startAt = -1 Then
			startAt = 0
		Else
			startAt += 2
		End If

		Dim buffer As New ArrayList()

		While startAt < tempHexString.Length
			buffer.Add(Convert.ToByte(tempHexString.Substring(startAt, 2), 16))
			startAt += 2
		End While

		Return DirectCast(buffer.ToArray(GetType(Byte)), Byte())
	End Function

	''' <summary>
	''' Convert a byte array into a hexadecimal string.
	''' </summary>
	''' <param name="binary">A byte array to convert.</param>
	''' <returns>Returns a string containing the hexidecimal value.</returns>
	Public Shared Function ByteArrayToHexString(ByVal binary As Byte()) As String
		Dim buffer As New StringBuilder()

		Dim b As Byte
		For Each b In binary
			buffer.AppendFormat("{0:x2}", b)
		Next

		Return buffer.ToString()
	End Function

	Private Function GetRootAssemblyCompanyName() As String
		Dim rootEntryAssembly As Assembly = GetRootAssembly()

		Dim customAttributes() As Object = rootEntryAssembly.GetCustomAttributes(GetType(AssemblyCompanyAttribute), True)

		If customAttributes.Length > 0 Then
			Return (DirectCast(customAttributes(0), AssemblyCompanyAttribute)).Company
		End If

		Return Nothing
	End Function

	Private Function GetRootAssemblyProductName() As String
		Dim rootEntryAssembly As Assembly = GetRootAssembly()

		Dim customAttributes() As Object = rootEntryAssembly.GetCustomAttributes(GetType(AssemblyProductAttribute), True)

		If customAttributes.Length > 0 Then
			Return (DirectCast(customAttributes(0), AssemblyProductAttribute)).Product
		End If

		Return Nothing
	End Function

	Private Function GetRootAssembly() As Assembly
		Dim rootEntryAssembly As Assembly = Assembly.GetEntryAssembly()

		' If calling through a unit testing framework, the entry assembly will be NULL -
		' but we can rely on the GetCallingAssembly method
		If rootEntryAssembly Is Nothing Then
			rootEntryAssembly = Assembly.GetCallingAssembly()
		End If

		Return rootEntryAssembly
	End Function

	#End Region
End Class

''' <summary>
''' Store an encrypter key and IV.
''' </summary>
Public Class KeyAndIV
	Public ReadOnly Key() As Byte
	Public ReadOnly IV() As Byte

	Public Sub New(ByVal key() As Byte, ByVal iv() As Byte)
		Me.Key = key
		Me.IV = iv
	End Sub
End Class
