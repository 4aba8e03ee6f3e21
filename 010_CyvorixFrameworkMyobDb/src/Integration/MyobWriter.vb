#Region "Imports"

Imports System.Configuration

Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection

#End Region

#Region "Namespace Definition"

Namespace Integration

#End Region

#Region "Class Definition"

	''' <summary>
	''' Class to write a Myob DataBase.
	''' </summary>
	''' <remarks>
	'''		<para>
	'''			This component aids the creation of new data into the Myob database.
	'''		</para>
	''' </remarks>
	Public Class MyobWriter

		Implements IDisposable
		Implements IMyobWriter

#Region "Class Constants"

		''' <summary>
		''' Default section name for MyobWriter properties.
		''' </summary>
		Public Const ConfigurationName As String = "MyobWriter"

#End Region

#Region "Private Class Fields"

		''' <summary>
		''' Connection to the Myob file which we are reading from.
		''' </summary>
		Private _Connection As Cyvorix.Framework.MyobDb.Connection.MyobFileConnection

		''' <summary>
		''' Contains the set of read results based on the filters added to this reader.
		''' </summary>
		Private _WriteResults As New ArrayList

		''' <summary>
		''' Flag: If true, when we connect via ODBC, we require the account to have exclusive
		''' access to the data file (no other writers).
		''' </summary>
		Private _RequireExclusiveMyobAccess As Boolean

		''' <summary>
		''' Debug logger for this wrapper component.
		''' </summary>
		''' <remarks>
		'''		<para>
		'''			Due to the way log4net uses instances of logger's, this variable will store the current
		'''			logger for the currently active System.Configuration.Configuration.ConfigurationFile (which
		'''			changes depending on where this component is being hosted.)
		'''		</para>
		''' </remarks>
		Private _LoggerDebug As log4net.ILog

		''' <summary>
		''' Normal logger for this wrapper component.
		''' </summary>
		''' <remarks>
		'''		<para>
		'''			Due to the way log4net uses instances of logger's, this variable will store the current
		'''			logger for the currently active System.Configuration.Configuration.ConfigurationFile (which
		'''			changes depending on where this component is being hosted.)
		'''		</para>
		''' </remarks>
		Private _LoggerNormal As log4net.ILog

		''' <summary>
		''' Class to relay progress functions.
		''' </summary>
		Private _Progress As Cyvorix.Framework.ProgressProxy.ProgressProxy

		''' <summary>
		''' Internal field for private property.
		''' </summary>
		Private _ConnectionProperties As MyobFileConnectionProperties = New MyobFileConnectionProperties

		''' <summary>
		''' Default timeout for the Myob connection.
		''' </summary>
		Private _TimeOut As TimeSpan = MyobFileConnection.DefaultTimeout

		''' <summary>
		''' Flag determining whether IDs should be refetched after inserting new records.
		''' </summary>
		Private _RefetchIDs As Boolean

		''' <summary>
		''' Expected schema version of the file (comes from settings file).
		''' </summary>
		Private _SchemaVersion As MyobSchemaVersionEnum2

#End Region

#Region "Constructors"

		''' <summary>
		''' Constructor.
		''' </summary>
		Public Sub New()
			MyBase.New()

			_LoggerDebug = log4net.LogManager.GetLogger("Cyvorix.Framework.MyobDb.Integration.MyobWriter.Debug")
			_LoggerNormal = log4net.LogManager.GetLogger("Cyvorix.Framework.MyobDb.Integration.MyobWriter.Normal")

			' Write access is set only here. Assigning a new object through ConnectionProperties
			' replaces this setting with whatever AccessType that object carries.
			_ConnectionProperties.AccessType = MyobConnectionAccessTypeEnum.Write
		End Sub

#End Region

#Region "Disposer"

		''' <summary>
		''' Dispose method.
		''' </summary>
		Public Overloads Sub Dispose() Implements IDisposable.Dispose
			' Do the dispose and suppress finaliser.
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		''' <summary>
		''' Private dispose method that actually disposes.
		''' </summary>
		''' <param name="disposing">True if disposing class.</param>
		Protected Overloads Sub Dispose(ByVal disposing As Boolean)
			If disposing Then
				If _ConnectionProperties IsNot Nothing Then
					_ConnectionProperties = Nothing
				End If
			End If

			' Only the connection from the latest Write is held here, and it is disposed whether
			' or not disposing is True.
			If _Connection IsNot Nothing Then
				_Connection.Dispose()
			End If
		End Sub

#End Region

#Region "Public Class Properties"

		''' <summary>
		''' Class to relay progress functions.
		''' </summary>
		Public Property Progress() As Cyvorix.Framework.ProgressProxy.ProgressProxy Implements IMyobWriter.Progress
			Get
				Return _Progress
			End Get
			Set(ByVal value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
				_Progress = value
			End Set
		End Property

		''' <summary>
		''' Settings and properties for the Myob Connection.
		''' </summary>
		Public Property ConnectionProperties() As MyobFileConnectionProperties
			Get
				Return _ConnectionProperties
			End Get
			Set(ByVal value As MyobFileConnectionProperties)
				_ConnectionProperties = value
			End Set
		End Property

		''' <summary>
		''' Connection timeout, defaults to the default timeout of the Myob connection.
		''' </summary>
		Public Property TimeOut() As TimeSpan
			Get
				Return _TimeOut
			End Get
			Set(ByVal value As TimeSpan)
				_TimeOut = value
			End Set
		End Property

		''' <summary>
		''' Sets whether to refetch all information about inserted records.
		''' </summary>
		Public Property RefetchIDs() As Boolean
			Get
				Return _RefetchIDs
			End Get
			Set(ByVal value As Boolean)
				_RefetchIDs = value
			End Set
		End Property

		''' <summary>
		''' Expected schema version of the file (comes from settings file).
		''' </summary>
		Public Property SchemaVersion() As MyobSchemaVersionEnum2
			Get
				Return _SchemaVersion
			End Get
			Set(ByVal value As MyobSchemaVersionEnum2)
				_SchemaVersion = value
			End Set
		End Property

		''' <summary>
		''' Flag: If true, when we connect via ODBC, we require the account to have exclusive
		''' access to the data file (no other writers).
		''' </summary>
		Public Property RequireExclusiveMyobAccess() As Boolean
			Get
				Return _RequireExclusiveMyobAccess
			End Get
			Set(ByVal value As Boolean)
				_RequireExclusiveMyobAccess = value
			End Set
		End Property


#End Region

#Region "Public Class Properties - Implementations"

		''' <summary>
		'''		Holds details of the outcome of any attempt to write(. The index within
		'''		this array of the current <see "WriteResult"> will also match the index
		'''		within the write collection array of Write().
		''' </summary>
		Public ReadOnly Property WriteResultsCollection() As Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject() _
		 Implements IMyobWriter.WriteResultsCollection
			Get
				' Builds a new array on every call, so callers can't change the stored results
				' through it. After the collection overload of Write, element n belongs to queue
				' n. After the single-queue overload, there is at most one element.
				Return DirectCast(_WriteResults.ToArray(GetType(Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject)), _
					Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject())
			End Get
		End Property

#End Region

#Region "Public Class Methods - Implementation"

		''' <summary>
		''' Initialises this connection management-base component from the configuration file.
		''' </summary>
		''' <remarks>
		'''		<para>
		'''			This method looks for the default configuration section (as uses the name
		'''			in <see cref="ConfigurationName"/> to find the relevant sections of
		'''			the application configuration file). As mentioned at the start of this class,
		'''			the configuration of this component only contain the configuration of the
		'''			Myob connection, optionally with one or two write-specific settings.
		'''		</para>
		'''		<seealso cref="InitialiseFromConfiguration(String)"/>
		''' </remarks>
		Public Overridable Overloads Sub InitialiseFromConfiguration() _
		 Implements IMyobWriter.InitialiseFromConfiguration
			' Reads the section named by ConfigurationName, which is "MyobWriter".
			Me.InitialiseFromConfiguration(ConfigurationName)
		End Sub

		''' <summary>
		'''		Initialises this connection management-base component from the configuration file.
		''' </summary>
		''' <remarks>
		'''		<para>
		'''			This method looks for a section name as given in a <paramref name="configurationSection"/>.
		'''			As this is done from the <see cref="ConfigurationManager.AppSettings"/> collection
		'''			something that all managers should inherit and use.
		'''		</para>
		''' </remarks>
		''' <param name="configurationSection">
		'''		Name of the section within the application configuration file to load
		'''		settings from.
		''' </param>
		Public Overridable Overloads Sub InitialiseFromConfiguration(ByVal configurationSection As String) _
		 Implements IMyobWriter.InitialiseFromConfiguration
			_LoggerDebug.Debug("Doing IntitaliseFromConfiguration from config section '" & configurationSection & "'.")

			' Load up our settings.
			Dim settings As IDictionary = ConfigurationManager.GetSection(configurationSection)
			_LoggerDebug.Debug("Read configuration dictionary, " & _
				CStr(IIf(settings Is Nothing, "was not loaded successfully.", "was loaded successfully.")))
			' A missing section is read as one with no keys, so every current value is kept.
			If settings Is Nothing Then settings = New Hashtable

			' Take the required settings for a connection and put them all together.
			If settings.Contains("FileNameAndPath") AndAlso CType(settings("FileNameAndPath"), String) <> String.Empty Then _ConnectionProperties.DatafilePathAndFilename = CType(settings("FileNameAndPath"), String)
			' A key that is missing or empty leaves the current value, so defaults and values set
			' through the properties before this call are kept.
			If settings.Contains("Username") AndAlso CType(settings("Username"), String) <> String.Empty Then _ConnectionProperties.Username = CType(settings("Username"), String)
			' Unlike the other keys, an empty Password is still applied, so it replaces any
			' password set before this call with an empty string.
			If settings.Contains("Password") Then _ConnectionProperties.Password = CType(settings("Password"), String)
			If settings.Contains("DeveloperKey") AndAlso CType(settings("DeveloperKey"), String) <> String.Empty Then _ConnectionProperties.Key = CType(settings("DeveloperKey"), String)
			If settings.Contains("Application") AndAlso CType(settings("Application"), String) <> String.Empty Then _ConnectionProperties.ApplicationPathAndFilename = CType(settings("Application"), String)
			If settings.Contains("NetworkProtocol") AndAlso CType(settings("NetworkProtocol"), String) <> String.Empty Then _ConnectionProperties.NetworkProtocol = TranslateNetworkProtocolFromString(CType(settings("NetworkProtocol"), String))
			' The name is matched case-insensitively. It must resolve to a named member of
			' MyobSchemaVersionEnum2; otherwise the attribute lookup in GetSchemaVersionAsDouble
			' and TestRecordSchemas fails on the next Write.
			If settings.Contains("SchemaVersion") AndAlso CType(settings("SchemaVersion"), String) <> String.Empty Then _SchemaVersion = TranslateSchemaVersionFromString(CType(settings("SchemaVersion"), String))
			' The value is whole seconds, so "90" gives a TimeSpan of 1 minute 30 seconds. Text
			' that does not convert to an Integer throws.
			If settings.Contains("TimeOut") AndAlso CType(settings("TimeOut"), String) <> String.Empty Then _TimeOut = System.TimeSpan.FromSeconds(CType(settings("TimeOut"), Integer))
			If settings.Contains("RefetchIDs") AndAlso CType(settings("RefetchIDs"), String) <> String.Empty Then _RefetchIDs = TranslateBooleanFromString(CType(settings("RefetchIDs"), String))

			' Take other interesting connection options.
			If settings.Contains("SupressWarnings") AndAlso CType(settings("SupressWarnings"), String) <> String.Empty Then _ConnectionProperties.SuppressWarnings = TranslateSuppressWarningFromString(CType(settings("SupressWarnings"), String))
			If settings.Contains("AutoCommit") AndAlso CType(settings("AutoCommit"), String) <> String.Empty Then _ConnectionProperties.AutoCommit = TranslateAutoCommitFromString(CType(settings("AutoCommit"), String))
			If settings.Contains("CardIdentifyBy") AndAlso CType(settings("CardIdentifyBy"), String) <> String.Empty Then _ConnectionProperties.CardIdentifyBy = TranslateCardIdentifyByFromString(CType(settings("CardIdentifyBy"), String))
			If settings.Contains("DuplicateInserts") AndAlso CType(settings("DuplicateInserts"), String) <> String.Empty Then _ConnectionProperties.DuplicateInserts = TranslateDuplicateInsertsFromString(CType(settings("DuplicateInserts"), String))
			If settings.Contains("ConditionalIndexes") AndAlso CType(settings("ConditionalIndexes"), String) <> String.Empty Then _ConnectionProperties.ConditionalIndexes = TranslateConditionalIndexesFromString(CType(settings("ConditionalIndexes"), String))

			' Take write-specific options.
			If settings.Contains("RequireExclusiveMyobAccess") AndAlso CType(settings("RequireExclusiveMyobAccess"), String) <> String.Empty Then _RequireExclusiveMyobAccess = TranslateBooleanFromString(CType(settings("RequireExclusiveMyobAccess"), String))

			_LoggerDebug.Debug("Finished IntitaliseFromConfiguration.")
		End Sub

		''' <summary>
		'''	Writes the specified items to the Myob file.
		''' </summary>
		''' <param name="queue">Queue to write to the MYOB file.</param>
		''' <remarks>
		'''		<para>
		'''			This method writes the specified items to the Myob file.
		'''		</para>
		''' </remarks>
		Public Sub Write(ByVal queue As WriteModel.MyobWriteQueue) Implements IMyobWriter.Write
			' Check parameters.
			If IsNothing(queue) Then Throw New ArgumentException("'queue' parameter has not been set.")
			_LoggerNormal.Info("Beginning write to Myob (single queue).")

			' Returns before the results are cleared, so an empty queue leaves the results of the
			' previous call in WriteResultsCollection.
			If queue.Count = 0 Then
				_LoggerNormal.Info("Queue is empty, leaving Write().")
				Exit Sub
			End If

			' Runs before any connection is created, so a record with the wrong schema version
			' stops the call before anything is written. Previous results are also still in place
			' at this point.
			TestRecordSchemas(queue.Records)

			' Setup Myob connection.
			Me.SetupMyobConnection()
			' Results belong to the latest call only; anything from an earlier Write is discarded
			' here.
			_WriteResults.Clear()

			' Make sure we've got exclusive access if required.
			If _RequireExclusiveMyobAccess AndAlso IsCompanyFileInUse(_ConnectionProperties.DatafilePathAndFilename) Then _
			 Throw New MyobValidationException("Unable to write to Myob: one or more other users are still using the company file and exclusive access is required.")

			' Open the connection.
			Try
				_Connection.Open(_TimeOut)

				If _Connection.SchemaVersion <> GetSchemaVersionAsDouble() Then
					Throw New MyobException("Unable to write to Myob: the schema version of the company file (" & _Connection.SchemaVersion.ToString _
					  & ") is not the same as the expected version (" & GetSchemaVersionAsDouble.ToString & ").")
				End If

				' Write a queue at a time and make a note of the results.
				_LoggerDebug.Debug("Beginning write for queue with Tag '" & queue.Tag.ToString & "'.")
				Try
					' A MyobDataException only marks this queue as failed, and the failure is read
					' back from LastWriteSuccessful and LastWriteErrors. Any other exception
					' leaves Write without adding a result.
					_Connection.WriteQueue(queue)
				Catch ex As Common.MyobDataException
					' Do nothing - this just means that a queue has failed.  Normal behaviour.
				End Try

				' Add the result to the current collection of results.  Note that exception handling
				' is done here, and we let the exception auto-bubble up (when we're leaving this component).
				Dim operationResult As New WriteModel.MyobResultObject(_Connection.LastWriteSuccessful, _
				  _Connection.LastWriteErrors)
				operationResult.Tag = queue.Tag
				_LoggerDebug.Debug("Result object after write: " & operationResult.ToString)
				' The single-queue overload adds at most one result, tagged with the queue's Tag.
				_WriteResults.Add(operationResult)
			Finally
				_Connection.Close()
			End Try
		End Sub

		''' <summary>
		'''	Writes a collection of queues to the MYOB file
		''' </summary>
		Public Sub Write(ByVal queueCollection As WriteModel.MyobWriteQueue()) Implements IMyobWriter.Write
			' Check parameters.
			If IsNothing(queueCollection) Then Throw New ArgumentException("'queueCollection' parameter has not been set.")
			_LoggerNormal.Info("Beginning write to Myob (queue collection).")

			' Check to see if there are no records.
			If queueCollection.Length = 0 Then
				' As with the single-queue overload, leaving here keeps the results of the
				' previous call.
				_LoggerNormal.Info("Queue collection is empty, leaving Write().")
				Exit Sub
			End If

			' Every record in every queue is checked before connecting, so one mismatched record
			' in any queue means no queue is written at all.
			For Each queue As WriteModel.MyobWriteQueue In queueCollection
				TestRecordSchemas(queue.Records)
			Next

			' Setup Myob connection.
			SetupMyobConnection()
			' Cleared only after all schema checks have passed.
			_WriteResults.Clear()

			' Make sure we've got exclusive access if required.
			If _RequireExclusiveMyobAccess AndAlso IsCompanyFileInUse(_ConnectionProperties.DatafilePathAndFilename) Then _
			  Throw New MyobValidationException("Unable to write to Myob: one or more other users are still using the company file and exclusive access is required.")

			' Open the connection.
			_Connection.Open(Me.TimeOut)
			Try

				' Exact Double comparison between the version the file reports and the value on
				' the expected enum member's attribute. A mismatch throws before any queue is
				' written, and no result is added.
				If _Connection.SchemaVersion <> GetSchemaVersionAsDouble() Then
					Throw New MyobException("Unable to write to Myob: the schema version of the company file (" & _Connection.SchemaVersion.ToString _
					  & ") is not the same as the expected version (" & GetSchemaVersionAsDouble.ToString & ").")
				End If

				' Write a queue at a time and make a note of the results.
				For Each writeQueue As WriteModel.MyobWriteQueue In queueCollection
					' Queues are written in array order, and exactly one result is added per
					' queue. This keeps result positions aligned with queueCollection positions.
					_LoggerDebug.Debug("Beginning write for queue with Tag '" & writeQueue.Tag.ToString & "'.")
					Try
						' A failed queue does not stop the loop; the next queue is still written.
						' Any exception other than MyobDataException ends the loop. Results for
						' queues already written stay in the collection, and later queues are not
						' attempted.
						_Connection.WriteQueue(writeQueue)
					Catch ex As Common.MyobDataException
						' Do nothing - this just means that a queue has failed.  Normal behaviour.
					End Try

					' Add the result to the current collection of results.  Note that exception handling
					' is done here.
					' We clone the result objects because the connection might override the content in the
					' same array as before rather than creating new arrays.
					Dim successCollection As IList = CloneIList(_Connection.LastWriteSuccessful)
					Dim errorCollection As WriteModel.MyobErrorCollection = _Connection.LastWriteErrors.Clone

					' Add the result to the current collection of results.
					Dim operationResult As New WriteModel.MyobResultObject(successCollection, errorCollection)
					operationResult.Tag = writeQueue.Tag
					_LoggerDebug.Debug("Result object after write: " & operationResult.ToString)
					_WriteResults.Add(operationResult)
				Next

			Finally
				' Open is called before the Try, so this block runs only after Open succeeded.
				' Close is skipped if the connection is no longer open.
				If _Connection.State = ConnectionState.Open Then
					_Connection.Close()
				End If
			End Try
		End Sub

#End Region

#Region "Private Class Methods"

		''' <summary>
		''' Sets up the Myob connection based on the settings inherited in this class.
		''' </summary>
		Private Sub SetupMyobConnection()
			' Setup Myob connection.
			_Connection = New Connection.MyobFileConnection(_ConnectionProperties)
			' RefetchIds and the progress proxy are copied when the connection is built. Changing
			' RefetchIDs or Progress therefore only affects the next Write.
			_Connection.RefetchIds = _RefetchIDs

			' Setup the progress proxy.
			_Connection.ProgressProxy = _Progress
		End Sub

		''' <summary>
		''' Clones all the elements of an IList into a new IList.
		''' </summary>
		''' <param name="list">Collection to clone.</param>
		''' <returns>A cloned list.</returns>
		Private Function CloneIList(ByVal list As IList) As IList
			' Copies element references only. The elements are the same objects the connection
			' holds; only the list itself is new.
			Dim clonedList As IList = New ArrayList(list.Count)
			Dim element As Object

			For Each element In list
				clonedList.Add(element)
			Next

			Return clonedList
		End Function

		''' <summary>
		''' Returns the expected schema version (from the settings) as a double.
		''' </summary>
		Private Function GetSchemaVersionAsDouble() As Double
			' The enum value must have a name, so a zero or combined value that is not a declared
			' member makes GetName return Nothing. That member must also carry a
			' MyobSchemaVersionAttribute, or GetValue(0) throws. The version Double comes from
			' that attribute, not from the enum's numeric value.
			Dim enumField As System.Reflection.FieldInfo = GetType(Common.MyobSchemaVersionEnum2).GetField(System.Enum.GetName(GetType(Common.MyobSchemaVersionEnum2), _SchemaVersion))
			Dim version As Common.MyobSchemaVersionAttribute = CType(enumField.GetCustomAttributes(GetType(Common.MyobSchemaVersionAttribute), False).GetValue(0), Common.MyobSchemaVersionAttribute)
			Return version.SchemaVersion
		End Function

		''' <summary>
		''' Checks that the schema version of each record is the expected schema version.
		''' </summary>
		''' <param name="records">Records to check.</param>
		Private Sub TestRecordSchemas(ByVal records As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord())
			' Get the expected schema version as a double.
			Dim enumField As System.Reflection.FieldInfo = GetType(Common.MyobSchemaVersionEnum2).GetField(System.Enum.GetName(GetType(Common.MyobSchemaVersionEnum2), _SchemaVersion))
			' Same lookup as GetSchemaVersionAsDouble; both must resolve the same attribute, or
			' records and file would be checked against different versions.
			Dim expectedVersion As Double = CType(enumField.GetCustomAttributes(GetType(Common.MyobSchemaVersionAttribute), False).GetValue(0), Common.MyobSchemaVersionAttribute).SchemaVersion

			' Now we have the expected version do the check.
			For Each record As WriteModel.MyobRecord In records
				' An empty records array passes without any check. Each record's Table and
				' SchemaInfo must be set, because they are read here.
				If record.Table.SchemaInfo.SchemaVersion <> expectedVersion Then _
				  Throw New MyobException("Unable to write records to Myob: the schema version of the records is not the same as expected. Expected version '" & expectedVersion.ToString _
				  & "', actual '" & record.Table.SchemaInfo.SchemaVersion.ToString _
				  & "' on record: " & record.Table.TableName & " - " & record.ToString & ".")
			Next
		End Sub

		''' <summary>
		''' Queries the file system to see if the indicated company file is in use (a lock file for it exists).
		''' </summary>
		''' <param name="companyFilePathAndName">Name of the company file in question.</param>
		Private Function IsCompanyFileInUse(ByVal companyFilePathAndName As String) As Boolean
			' Create a myob lock file object indicating the company file in question.
			Dim lockFile As New Connection.MyobLockFile( _
			  System.IO.Path.GetDirectoryName(companyFilePathAndName), System.IO.Path.GetFileName(companyFilePathAndName))

			' Load the list of current users - if we can.
			lockFile.Load()

			' True when a lock file was found and loaded: others are using the company file.
			Return lockFile.IsLoaded
		End Function

		''' <summary>
		'''		Converts a string into a supressing warning enumeration.
		''' </summary>
		Protected Function TranslateSuppressWarningFromString(ByVal suppress As String) As MyobConnectionSuppressWarningEnum
			' Enum.Parse ignores case here. It also accepts a numeric string, even one that
			' matches no declared member. An unknown name throws ArgumentException.
			Return CType([Enum].Parse(GetType(MyobConnectionSuppressWarningEnum), suppress, True), MyobConnectionSuppressWarningEnum)
		End Function

		''' <summary>
		'''		Converts a string into a duplicate inserts enumeration.
		''' </summary>
		Protected Function TranslateDuplicateInsertsFromString(ByVal duplicate As String) As MyobConnectionDuplicateInsertEnum
			Return CType([Enum].Parse(GetType(MyobConnectionDuplicateInsertEnum), duplicate, True), MyobConnectionDuplicateInsertEnum)
		End Function

		''' <summary>
		'''		Converts a string into a ConditionalIndexes enumeration.
		''' </summary>
		Protected Function TranslateConditionalIndexesFromString(ByVal conditionalIndex As String) As MyobConnectionConditionalIndexesEnum
			Return CType([Enum].Parse(GetType(MyobConnectionConditionalIndexesEnum), conditionalIndex, True), MyobConnectionConditionalIndexesEnum)
		End Function

		''' <summary>
		'''		Converts a string into an identification enumeration.
		''' </summary>
		Protected Function TranslateCardIdentifyByFromString(ByVal cardIdentifyBy As String) As MyobConnectionCardIdentifyByEnum
			Return CType([Enum].Parse(GetType(MyobConnectionCardIdentifyByEnum), cardIdentifyBy, True), _
				MyobConnectionCardIdentifyByEnum)
		End Function

		''' <summary>
		'''		Converts a string into an auto-commit enumeration.
		''' </summary>
		Protected Function TranslateAutoCommitFromString(ByVal autoCommit As String) As MyobConnectionAutoCommitEnum
			Return CType([Enum].Parse(GetType(MyobConnectionAutoCommitEnum), autoCommit, True), MyobConnectionAutoCommitEnum)
		End Function

		''' <summary>
		'''		Converts a string into a network protocol enumeration.
		''' </summary>
		Protected Function TranslateNetworkProtocolFromString(ByVal protocol As String) As MyobConnectionNetworkProtocolEnum
			Return CType([Enum].Parse(GetType(MyobConnectionNetworkProtocolEnum), protocol, True), MyobConnectionNetworkProtocolEnum)
		End Function

		''' <summary>
		'''		Converts a string into a schema version enumeration.
		''' </summary>
		Protected Function TranslateSchemaVersionFromString(ByVal schema As String) As MyobSchemaVersionEnum2
			' A numeric string such as "3" parses even when no member has that value.
			' GetSchemaVersionAsDouble then cannot find a field for it.
			Return CType([Enum].Parse(GetType(MyobSchemaVersionEnum2), schema, True), MyobSchemaVersionEnum2)
		End Function

		''' <summary>
		'''		Converts a boolean string into a boolean
		''' </summary>
		Protected Function TranslateBooleanFromString(ByVal booleanAsString As String) As Boolean
			' Boolean.Parse accepts only "True" or "False" in any case, with surrounding white
			' space. Values such as "1" or "yes" throw FormatException.
			Return Boolean.Parse(booleanAsString)
		End Function

#End Region

	End Class

#End Region

End Namespace
