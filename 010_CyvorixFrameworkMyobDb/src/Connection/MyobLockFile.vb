Imports System.IO
Imports System.Text
Imports Cyvorix.Framework.MyobDb.Common

Namespace Connection
''' <summary>
''' This class enables Showing number of connections/protocols chosen from within MYOB 
''' The default protocol is 10, with the maximum being 256
''' The MYOB ODBC will not allow more connections than the number of protocols 
''' When the Lock File is changed (added if not present and indexed for new user limit), the MYOB ODBC 
''' will allow that number of connection through the ODBC
''' http://forum.myob.com.au/showthread.php?t=14415
''' </summary>
Public Class MyobLockFile
	' The MYOB lock file stores its information in 8 bit words,
	' which may be read as ascii or as integers.
#Region "Constructors"
	Public Sub New()
	End Sub

	Public Sub New(ByVal myobConn As MyobFileConnection)
		If myobConn Is Nothing Then
			Throw New ArgumentNullException("myobConn")
		End If

		_MyobDatafilePathAndFilename = myobConn.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename
	End Sub

	Public Sub New(ByVal myobConnProperties As MyobFileConnectionProperties)
		If myobConnProperties Is Nothing Then
			Throw New ArgumentNullException("myobConnProperties")
		End If

		_MyobDatafilePathAndFilename = myobConnProperties.DatafilePathAndFilename
	End Sub

	Public Sub New(ByVal folderName As String, ByVal myobFileName As String)
		If folderName Is Nothing Then
			Throw New ArgumentNullException("folderName")
		End If

		If myobFileName Is Nothing Then
			Throw New ArgumentNullException("myobFileName")
		End If

		_MyobDatafilePathAndFilename = Path.Combine(folderName, myobFileName)
	End Sub
#End Region

#Region " Initialisation "

	Public Sub Initialise(ByVal myobConn As MyobFileConnection)
		If myobConn Is Nothing Then
			Throw New ArgumentNullException("myobConn")
		End If

		Me.MyobDatafilePathAndFilename = myobConn.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename
	End Sub

	Public Sub Initialise(ByVal myobConnProperties As MyobFileConnectionProperties)
		If myobConnProperties Is Nothing Then
			Throw New ArgumentNullException("myobConnProperties")
		End If

		Me.MyobDatafilePathAndFilename = myobConnProperties.DatafilePathAndFilename
	End Sub

	Public Sub Initialise(ByVal folderName As String, ByVal myobFileName As String)
		If folderName Is Nothing Then
			Throw New ArgumentNullException("folderName")
		End If

		If myobFileName Is Nothing Then
			Throw New ArgumentNullException("myobFileName")
		End If

		Me.MyobDatafilePathAndFilename = Path.Combine(folderName, myobFileName)
	End Sub
#End Region

	Private _IsLoaded As Boolean
	Private Const MagicString As String = "MYOBLOCKFILE"

	Public ReadOnly Property IsLoaded() As Boolean
		Get
			Return Me._IsLoaded
		End Get
	End Property

	Private _MyobDatafilePathAndFilename As String = String.Empty
	Public Property MyobDatafilePathAndFilename() As String
		Get
			Return Me._MyobDatafilePathAndFilename
		End Get
		Set(ByVal Value As String)
			Me._MyobDatafilePathAndFilename = Value
			Me._IsLoaded = False
		End Set
	End Property


	''' <summary>
	''' Gets True if this company file is a single user file.  Otherwise, returns
	''' False.
	''' </summary>
	''' <value>True if this company file is a single user file.  Otherwise,
	''' returns False.</value>
	''' <remarks></remarks>
	Public ReadOnly Property IsSingleUser() As Boolean
		Get
			If Not Me._IsLoaded Then
				Throw New InvalidOperationException("Cannot determine if the lock file is single user: the lock file has not been loaded yet.")
			End If
			Return _IsSingleUser
		End Get
	End Property

	Private _IsSingleUser As Boolean

	''' <summary>
	''' Gets the number of Multi-User connection protocols currently set for this
	''' company file.
	''' </summary>
	''' <value>The number of Multi-User connection protocols currently set for
	''' this company file.</value>
	''' <remarks></remarks>
	Public ReadOnly Property MultiUserConnections() As Integer
		Get
			If Not Me._IsLoaded Then
				Throw New InvalidOperationException("Cannot determine the number of multi user connections: the lock file has not been loaded yet.")
			End If
			Return _MultiUserConnections
		End Get
	End Property

	Private _MultiUserConnections As Integer

	''' <summary>
	''' Gets the number of ODBC connections allowed to this company file.
	''' </summary>
	''' <value>The number of ODBC connections set for this company file.</value>
	''' <remarks>
	''' </remarks>
	Public ReadOnly Property OdbcConnections() As Integer
		Get
			If Not Me._IsLoaded Then
				Throw New InvalidOperationException("Cannot determine the number of ODBC connections: the lock file has not been loaded yet.")
			End If
			Return _OdbcConnections
		End Get
	End Property

	Private _OdbcConnections As Integer

	Private _ConnectionRecords As MyobLockFileRecordCollection

	Public Sub Load()
		Dim lockFileName As String = FindLockFileForCompanyFile(Path.GetDirectoryName(_MyobDatafilePathAndFilename), Path.GetFileName(_MyobDatafilePathAndFilename))
		If lockFileName = String.Empty Then
			Me._IsLoaded = False
		Else
			LoadInternal(lockFileName)
		End If
	End Sub

	Private Sub LoadInternal(ByVal lockFileNameAndPath As String)
		Dim lockFileStream As New FileStream(lockFileNameAndPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
		Try
			Dim bytes(384) As Byte
			lockFileStream.Read(bytes, 0, bytes.Length)

			If Not Me.IsLockFile(bytes) Then
				Throw New MyobLockFileException("Unable to load lock file '" & System.IO.Path.GetFileName(lockFileNameAndPath) & "': it is not a valid Myob lock file.")
			End If


			' Load Lock file information from first record
			Me._MultiUserConnections = bytes(6 + 283)
			Me._OdbcConnections = bytes(6 + 285)
			Me._IsSingleUser = (bytes(6 + 286) = 1)
			Me._IsLoaded = True

		Finally
			lockFileStream.Close()
		End Try
	End Sub


	Private Function FindLockFileForCompanyFile(ByVal folderPath As String, ByVal myobFileName As String) As String
		If Not Directory.Exists(folderPath) Then
			Throw New DirectoryNotFoundException("Unable to find the folder: '" & folderPath & "'. Please check the folder exists and that you have permission to read and write files in it.")
		End If

		Dim lockFileName As String
		Dim lockFileStream As FileStream
		Dim bytes() As Byte

		Dim lockFiles As String() = Directory.GetFiles(folderPath, "*.flk")

		For Each lockFileName In lockFiles
			lockFileStream = New FileStream(lockFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
			Try
				ReDim bytes(288)
				If lockFileStream.Read(bytes, 0, bytes.Length) = bytes.Length Then
					' check magic string, and filename
					If Me.IsLockFile(bytes) Then
						If Me.IsCompanyFile(bytes, myobFileName.ToLower()) Then
							Return lockFileName
						End If
					End If
				End If
			Finally
				lockFileStream.Close()
			End Try
		Next
		Return String.Empty
	End Function

	Private Function IsLockFile(ByVal fileBytes() As Byte) As Boolean
		Dim asciiEncoding As New System.Text.ASCIIEncoding
		Dim decoder As System.Text.Decoder = asciiEncoding.GetDecoder

		Dim charsThatWork(32) As Char
		Dim stringThatWorks As String

		If decoder.GetChars(fileBytes, 0, 32, charsThatWork, 0) = 0 Then
			Return False
		End If

		stringThatWorks = New String(charsThatWork)
		stringThatWorks = stringThatWorks.TrimEnd(New Char() {Chr(0)})
		stringThatWorks = stringThatWorks.TrimEnd()

		If (stringThatWorks = MagicString) Then
			Return True
		End If

		Return False
	End Function

	Private Function IsCompanyFile(ByVal lockfileNameAndPath As String, ByVal companyFileName As String) As Boolean
		Dim lockFileStream As New FileStream(lockfileNameAndPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

		Try
			Dim bytes(288) As Byte
			lockFileStream.Read(bytes, 0, bytes.Length)
			Return Me.IsCompanyFile(bytes, companyFileName)

		Finally
			lockFileStream.Close()
		End Try
	End Function


	Private Function IsCompanyFile(ByVal fileBytes() As Byte, ByVal companyFileName As String) As Boolean
		Dim asciiEncoding As New System.Text.ASCIIEncoding
		Dim decoder As System.Text.Decoder = asciiEncoding.GetDecoder

		Dim charsThatWork(256) As Char
		Dim stringThatWorks As String

		If decoder.GetChars(fileBytes, 32, 256, charsThatWork, 0) = 0 Then
			Return False
		End If

		stringThatWorks = New String(charsThatWork)
		stringThatWorks = stringThatWorks.TrimEnd(New Char() {Chr(0)})
		stringThatWorks = stringThatWorks.TrimEnd()
		stringThatWorks = stringThatWorks.ToLower()

		If (stringThatWorks = companyFileName.ToLower()) Then
			Return True
		End If

		Return False
	End Function

End Class
End Namespace
