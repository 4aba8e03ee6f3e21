Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Xml.Serialization
Imports Cyvorix.Framework.MyobDb.Common
Namespace Connection
''' <summary>
''' Represents the properties required for an ODBC connection to a MYOB data file (both company and employer).
''' </summary>
''' <remarks>
''' You MUST use <see cref="ODBCConnectionManager">ODBCConnectionManager</see> class to create connections, as
''' it manages the use of DSNs etc
''' </remarks>
<ComVisible(True), Guid("1d85f1ab-fee4-4108-aa8f-e796a2865b8b"), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class MyobFileConnectionProperties
	Inherits MyobConnectionPropertiesBase


#Region " Member Variables "

	Private _DatafilePathAndFilename As String
	Private _Username As String
	Private _Password As String
	Private _ApplicationPathAndFilename As String
	Private _AccessType As MyobConnectionAccessTypeEnum
	Private _AutoCommit As MyobConnectionAutoCommitEnum
	Private _Key As String = "YOUR_MYOB_DEVELOPER_KEY"
	Private _NetworkProtocol As MyobConnectionNetworkProtocolEnum
	Private _CardIdentifyBy As MyobConnectionCardIdentifyByEnum
	Private _DuplicateInserts As MyobConnectionDuplicateInsertEnum
	Private _SuppressWarnings As MyobConnectionSuppressWarningEnum
	Private _ConditionalIndexes As MyobConnectionConditionalIndexesEnum

	Private _Driver As String = "MYOAU0901"
	Private _ExpectedApplicationType As MyobApplicationEnum = MyobApplicationEnum.NotSet

#End Region

#Region " Clone "

	''' <summary>
	''' Clones this object
	''' </summary>
	''' <returns>A copy of this object</returns>
	Public Overrides Function Clone() As Object
		Dim connProp As New MyobFileConnectionProperties

		'----- MEMBER VARIABLES -----
		connProp.Driver = _Driver
		connProp.AccessType = _AccessType
		connProp.ApplicationPathAndFilename = _ApplicationPathAndFilename
		connProp.AutoCommit = _AutoCommit
		connProp.CardIdentifyBy = _CardIdentifyBy
		connProp.ConditionalIndexes = _ConditionalIndexes
		connProp.DatafilePathAndFilename = _DatafilePathAndFilename
		connProp.DuplicateInserts = _DuplicateInserts
		connProp.Key = _Key
		connProp.NetworkProtocol = _NetworkProtocol
		connProp.Password = _Password
		connProp.SuppressWarnings = _SuppressWarnings
		connProp.Username = _Username
		connProp.SqlLoginTimeout = _SqlLoginTimeout
		connProp.ExpectedApplicationType = _ExpectedApplicationType

		Return connProp
	End Function

#End Region

#Region " Connection Classification "

	''' <summary>
	''' Gets the Myob Connection Type for these connection properties.
	''' </summary>
	''' <value>The Myob Connection Type for these connection properties</value>
	Public Overrides ReadOnly Property ConnectionType() As MyobConnectionTypeEnum
		Get
			If AccessType = MyobConnectionAccessTypeEnum.NotSet Then Return MyobConnectionTypeEnum.NotSet
			If AccessType = MyobConnectionAccessTypeEnum.Read Then Return MyobConnectionTypeEnum.Readonly

			If (NetworkProtocol <> MyobConnectionNetworkProtocolEnum.NotSet) _
			 AndAlso (NetworkProtocol <> MyobConnectionNetworkProtocolEnum.NoNetwork) Then
				Return MyobConnectionTypeEnum.ReadWriteMultiUser
			Else
				Return MyobConnectionTypeEnum.ReadWriteSingleUser
			End If
		End Get
	End Property

	''' <summary>
	''' Gets the Myob Application type for the current connection properties. This value is derived
	''' from the <see cref="ApplicationPathAndFilename">ApplicationPathAndFilename</see> property
	''' </summary>
	''' <value>The MyobApplicationtype of the current connection properties</value>
	Public Overrides ReadOnly Property ApplicationType() As MyobApplicationEnum
		Get
			If ApplicationPathAndFilename = String.Empty Then Return MyobApplicationEnum.NotSet
			Select Case Path.GetFileNameWithoutExtension(ApplicationPathAndFilename).ToLower()
				Case "myobp"
					Return MyobApplicationEnum.Premier
				Case "myob"
					Return MyobApplicationEnum.AccountingPlus
				Case Else
					Throw New ApplicationException("Unexpected Myob Application name: " & Path.GetFileName(ApplicationPathAndFilename))
			End Select
		End Get
	End Property

	''' <summary><p>Indicate if DSN-Less connection string must return an expected application type. In practice,
	''' this is used when the connection string should be used to create a DSN
	''' and the MYOB product the company file belongs too should be checked. If the system's installed Myob
	''' product doesn't match this property the connection will fail</p>
	''' <p>This is set manually and is <c>NotSet</c> by default, in which case the ApplicationType
	''' is decided from the ApplicationPathAndFilename as normal.</p></summary>
	''' <value>The Myob Application the file is expected to belong to</value>
	Public Overrides Property ExpectedApplicationType() As MyobApplicationEnum
		Get
			Return Me._ExpectedApplicationType
		End Get
		Set(ByVal Value As MyobApplicationEnum)
			Me._ExpectedApplicationType = Value
		End Set
	End Property

#End Region

#Region " Connection Properties "

	''' <summary>
	''' The MYOB ODBC driver to be used - defaults to "MYOAU0901", as at December 2005
	''' </summary>
	Public Overrides Property Driver() As String
		Get
			Return _Driver
		End Get
		Set(ByVal Value As String)
			_Driver = Value
		End Set
	End Property

	''' <summary>
	''' The Myob application user name
	''' </summary>
	<MyobConnectionStringKey("UID")> Public Property Username() As String
		Get
			Return _Username
		End Get
		Set(ByVal Value As String)
			_Username = Value
		End Set
	End Property

	''' <summary>
	''' The Myob user password
	''' </summary>
	<MyobConnectionStringKey("PWD")> Public Property Password() As String
		Get
			Return _Password
		End Get
		Set(ByVal Value As String)
			If IsNothing(Value) Then
				_Password = String.Empty
			Else
				If Value.Trim.Length > 31 Then
					Throw New ArgumentException(String.Format("Password is too long ({0} characters). Maximum length is 31.", Value.Trim.Length))
				End If
				_Password = Value.Trim()
			End If
		End Set
	End Property

	''' <summary>
	''' The Myob application to be accessed
	''' </summary>
	<MyobConnectionStringKey("HOST_EXE_PATH")> Public Property ApplicationPathAndFilename() As String
		Get
			Return _ApplicationPathAndFilename
		End Get
		Set(ByVal Value As String)
			_ApplicationPathAndFilename = Value
		End Set
	End Property

	''' <summary>
	''' The Myob datafile. Both company and employer
	''' </summary>
	<MyobConnectionStringKey("DATABASE")> Public Property DatafilePathAndFilename() As String
		Get
			Return _DatafilePathAndFilename
		End Get
		Set(ByVal Value As String)
			_DatafilePathAndFilename = Value
		End Set
	End Property


	Public Overrides ReadOnly Property Name() As String
		Get
			Return _DatafilePathAndFilename
		End Get
	End Property

	''' <summary>
	''' The developer key path/file or key string
	''' </summary>
	''' <remarks>
	''' This value can be either the path/filename to a developer
	''' key file, or the key itself. If the value contains a path, or names a file that exists in the
	''' current directory, it is assumed to be a key filename and the key is read from that file.
	''' Otherwise this value is assumed to be a developer key but will not be checked for validity. Be very careful.
	''' You MAY store the developer key as a string in your application, but you risk decompilation revealing the key</remarks>
	<MyobConnectionStringKey("KEY")> Public Property Key() As String
		Get
			Return _Key
		End Get
		Set(ByVal Value As String)
			If Value Is Nothing Then
				_Key = Nothing
			ElseIf Value.IndexOf(Path.DirectorySeparatorChar) <> -1 OrElse _
				   Value.IndexOf(Path.AltDirectorySeparatorChar) <> -1 Then
				_Key = MyobConnectionPropertiesBase.ReadDevKey(Path.GetFullPath(Value))
			ElseIf File.Exists(Value) Then
				_Key = MyobConnectionPropertiesBase.ReadDevKey(Path.GetFullPath(Value))
			Else
				_Key = Value
			End If
		End Set
	End Property

	''' <summary>
	''' The MyobConnectionAccessTypeEnum representing the type of access required
	''' </summary>
	<MyobConnectionStringKey("ACCESS_TYPE")> Public Property AccessType() As MyobConnectionAccessTypeEnum
		Get
			Return _AccessType
		End Get
		Set(ByVal Value As MyobConnectionAccessTypeEnum)
			_AccessType = Value
		End Set
	End Property

	''' <summary>
	''' The MyobConnectionAutoCommitEnum value that indicates if the connection is in AutoCommit mode. 
	''' </summary>
	''' <remarks>
	''' The AutoCommit value should not be set for Access Type of "Read". If AutoCommit is disabled (On) on the driver, then all transactions must be explicitly committed by a Commit transaction; otherwise the data will be automatically committed when it is written.
	''' </remarks>
	<MyobConnectionStringKey("SQL_ATTR_AUTOCOMMIT")> Public Property AutoCommit() As MyobConnectionAutoCommitEnum
		Get
			Return _AutoCommit
		End Get
		Set(ByVal Value As MyobConnectionAutoCommitEnum)
			_AutoCommit = Value
		End Set
	End Property

	''' <summary>
	''' The MyobConnectionNetworkProtocolEnum value that indicates the network protocol used by the connection. 
	''' </summary>
	''' <remarks>
	''' Be aware that the Default number of Multi-User protocols permitted by your Myob application is usually quite pessimistic.
	'''      -MYOB ODBC limits the connection to use only the multi-user files and protocol you specify.
	'''      -Myob's ODBC driver will allow a maximum of 256 connections (even though it is running in single user mode) if you specify a multi-user protocol when single user file has already connected
	'''      -By default, Myob Premier allows 10, and Accounting Plus allows 5 multi user connections.
	'''      -If extra connections are required - use File/Utilities/Setup Multi-user from the Myob app.  - A "Lock File" must be made by the software maker (i.e. you) and registered with Myob.
	'''      -Copy the Lock File into the appropriate Myob Data directory.
	'''      -Then connect from the Myob app. using File/Utilities/ -Setup Multi-user - increase the number of protocols. 
	'''      -This will create multiple copies of the Lock File. These extra files are then used automatically when subsequent protocols use the app.
	'''      -The original Lock File will be ignored and can be deleted.
	''' </remarks>
	<MyobConnectionStringKey("NETWORK_PROTOCOL")> Public Property NetworkProtocol() As MyobConnectionNetworkProtocolEnum
		Get
			Return _NetworkProtocol
		End Get
		Set(ByVal Value As MyobConnectionNetworkProtocolEnum)
			_NetworkProtocol = Value
		End Set
	End Property

	''' <summary>
	''' This property will determine if the ODBC table view of the employee and job tables is by
	''' 1)Employee Card, or 2)Timestamp/RSI record 
	''' The default is Employee Card
	''' </summary>
	<MyobConnectionStringKey("IDENTIFY_BY")> Public Property CardIdentifyBy() As MyobConnectionCardIdentifyByEnum
		Get
			Return _CardIdentifyBy
		End Get
		Set(ByVal Value As MyobConnectionCardIdentifyByEnum)
			_CardIdentifyBy = Value
		End Set
	End Property

	''' <summary>
	''' This property will determine how duplicate records are handled within Myob, versions 9.01 or later
	''' </summary>
	<MyobConnectionStringKey("INSERT_TYPE")> Public Property DuplicateInserts() As MyobConnectionDuplicateInsertEnum
		Get
			Return _DuplicateInserts
		End Get
		Set(ByVal Value As MyobConnectionDuplicateInsertEnum)
			_DuplicateInserts = Value
		End Set
	End Property

	''' <summary>
	''' This property determines if Myob warnings are displayed to the user or not.
	''' It defaults to showing the warnings..
	''' </summary>
	<MyobConnectionStringKey("SUPPRESS_WARNING")> Public Property SuppressWarnings() As MyobConnectionSuppressWarningEnum
		Get
			Return _SuppressWarnings
		End Get
		Set(ByVal Value As MyobConnectionSuppressWarningEnum)
			_SuppressWarnings = Value
		End Set
	End Property

	''' <summary>
	''' This property may be used with Accounting Plus 9.02 and higher for speeding up ODBC queries. By default,
	''' MYOB ODBC uses the Myob default indexes. Added in Accounting Plus 9.02, this new property enables MYOB
	''' ODBC to use conditional indexes (k_1_9: for invoice number up to k_20_9: for PIN), which are copies of the
	''' default Myob indexes. Conditional indexes may improve subsequent ODBC query performance. 
	''' </summary>
	<MyobConnectionStringKey("USE_CONDITIONAL_INDEXES")> Public Property ConditionalIndexes() As MyobConnectionConditionalIndexesEnum
		Get
			Return _ConditionalIndexes
		End Get
		Set(ByVal Value As MyobConnectionConditionalIndexesEnum)
			_ConditionalIndexes = Value
		End Set
	End Property

	''' <summary>
	''' The number of seconds to wait for the login to the data file. Defaults to 90 seconds.
	''' It is only written to the connection string for write access.
	''' </summary>
	<MyobConnectionStringKey("SQL_LOGIN_TIMEOUT")> Public Property SqlLoginTimeout() As String
		Get
			Return _SqlLoginTimeout
		End Get
		Set(ByVal Value As String)
			_SqlLoginTimeout = Value
		End Set
	End Property
	Dim _SqlLoginTimeout As String = "90"

#End Region

#Region " Connection String Generation "

	''' <summary>
	''' Returns a string that contains the connection string for a Myob (ODBC)
	''' connection. This connection string is used to connect to a Myob data file
	''' via the Myob ODBC.
	''' </summary>
	''' <returns>A string containing the connection string for a Myob (ODBC) 
	''' connection</returns>
	''' <remarks>The connection properties are validated before the connection string is generated.</remarks>
	Public Overrides Function ToConnectionString() As String

		If Not (IsValid = String.Empty) Then
			Throw New MyobConnectionStringException("An error occured generating the connection string to MYOB. No connection was attempted:" & _
			Environment.NewLine & Me.IsValid, Me)
		End If

		Dim connString As New Text.StringBuilder(1024)

		connString.Append("Driver={")
		connString.Append(Me.Driver)
		connString.Append("}; ")

		connString.Append("TYPE=MYOB; ")

		If _AccessType = MyobConnectionAccessTypeEnum.Write Then
			connString.Append("SQL_LOGIN_TIMEOUT = ")
			connString.Append(Me._SqlLoginTimeout)
			connString.Append("; ")
		End If

		Dim propertyInfoList() As System.Reflection.PropertyInfo
		Dim connPropType As Type = Me.GetType()
		propertyInfoList = connPropType.GetProperties(Reflection.BindingFlags.Instance Or _
		 Reflection.BindingFlags.Public)

		Dim attributes() As Object
		Dim propertyInfo As System.Reflection.PropertyInfo
		For Each propertyInfo In propertyInfoList

			attributes = propertyInfo.GetCustomAttributes(GetType(MyobConnectionStringKeyAttribute), _
			 False)
			If (attributes.Length <> 0) AndAlso propertyInfo.Name <> "SqlLoginTimeout" Then

				'----- If the attribute is not empty, then translate and output it
				If Not Me.IsEmpty(propertyInfo) OrElse propertyInfo.Name = "Password" Then

					Dim key As String = CType(attributes.GetValue(0), _
					 MyobConnectionStringKeyAttribute).StringRepresentation
					connString.Append(key)
					connString.Append("=")

					If propertyInfo.PropertyType.IsEnum Then
						Dim fieldInfo As System.Reflection.FieldInfo = propertyInfo.PropertyType.GetField([Enum].GetName(propertyInfo.PropertyType, propertyInfo.GetValue(Me, Nothing)))
						Dim value As String = CType(CType(fieldInfo.GetCustomAttributes(GetType(MyobEnumAttribute), False).GetValue(0), MyobEnumAttribute).StringRepresentation, String)
						connString.Append(value)
					ElseIf propertyInfo.PropertyType Is GetType(String) Then
						connString.Append(CStr(propertyInfo.GetValue(Me, Nothing)))
					Else
						Throw New ApplicationException("Unexpected type of property in MYOBConnectionProperties.ToConnectionString(): '" & propertyInfo.Name & "' of type " & propertyInfo.PropertyType.Name)
					End If

					connString.Append("; ")

				End If
			End If
		Next

		Return connString.ToString
	End Function

#End Region

#Region " Validation "

	''' <summary>
	''' Gets a string containing any validation errors for this connection properties.
	''' </summary>
	''' <value>
	''' A string containing validation errors for this connection properties. If the
	''' there are no errors, then String.Empty is returned.
	''' </value>
	Private ReadOnly Property IsValid() As String
		Get
			Dim result As New System.Text.StringBuilder(512)

			If _AccessType = MyobConnectionAccessTypeEnum.NotSet Then
				result.Append("You must set the AccessType property.")
				result.Append(Environment.NewLine)
			End If

			If _DatafilePathAndFilename = String.Empty Then
				result.Append("You must set the full path to the MYOB data file in the DatafilePathAndFilename property.")
				result.Append(Environment.NewLine)
			ElseIf Not File.Exists(_DatafilePathAndFilename) Then
				result.Append("The MYOB data file '")
				result.Append(_DatafilePathAndFilename)
				result.Append("' could not be found.")
				result.Append(Environment.NewLine)
			End If

			If _Username = String.Empty Then
				result.Append("You must set the Username property.")
				result.Append(Environment.NewLine)
			End If

			If _AccessType = MyobConnectionAccessTypeEnum.Write AndAlso _
			   _Key = String.Empty Then
				result.Append("You must set the MYOB developer key in the Key property (you can also set this to the path to a developer key file.")
				result.Append(Environment.NewLine)
			End If

			If _AccessType = MyobConnectionAccessTypeEnum.Write AndAlso _
			   _ApplicationPathAndFilename = String.Empty Then
				result.Append("You must set the full path to the MYOB application executable in the ApplicationPathAndFilename property.")
				result.Append(Environment.NewLine)
			ElseIf _AccessType = MyobConnectionAccessTypeEnum.Write AndAlso _
			   _ApplicationPathAndFilename <> String.Empty AndAlso _
				   Not File.Exists(_ApplicationPathAndFilename) Then
				result.Append("The MYOB application executable file '")
				result.Append(_ApplicationPathAndFilename)
				result.Append("' could not be found.")
				result.Append(Environment.NewLine)
			End If

			' Myob ODBC does not like being given a path to the application for read
			' access. If it is supplied, chances are, with Myob 12+, it will always fail,
			' so it is cleared here.
			If _AccessType = MyobConnectionAccessTypeEnum.Read AndAlso _
			_ApplicationPathAndFilename <> String.Empty Then
				_ApplicationPathAndFilename = ""
			End If


			If _DuplicateInserts = MyobConnectionDuplicateInsertEnum.Delete Then
				result.Append("You cannot set DuplicateInserts to Delete using the connection string. Please use the SetDuplicateInsert method once a connection is established.")
				result.Append(Environment.NewLine)
			End If

			If _CardIdentifyBy = MyobConnectionCardIdentifyByEnum.Card Then
				result.Append("You cannot set CardIdentifyBy to Card using the connection string. Please use the SetCardIdentifyBy method once a connection is established.")
				result.Append(Environment.NewLine)
			End If

			Return result.ToString()
		End Get
	End Property
#End Region

End Class
End Namespace
