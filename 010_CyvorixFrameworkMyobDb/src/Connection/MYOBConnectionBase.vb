' Provides the abstract base for a COM-visible connection to a MYOB company file. Derived classes
' supply opening, closing, reading, writing and schema access, while this class holds the state
' those members share: connection properties, the open connection, company file info and the
' outcome of the last write. The protected Clear/Add helpers fill the lists that LastWriteErrors
' and LastWriteSuccessful hand back, and _LastWriteMethodType decides whether those or
' LastBatchCommitWriteFileLogInfo may be read. ODBC exceptions become MyobError entries by sorting
' each native error number into error, warning or ODBC ranges. Shared helpers convert account
' codes between integer and dashed form, retype DataTables, map CLR types to ADODB types and
' format commands as text.
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports System.ComponentModel
Imports System.Text
Imports System.Data
Imports System.Data.Odbc
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports log4net
Imports AdoTypes= ADODB
Imports DataTypeEnum = ADODB.DataTypeEnum

Namespace Connection


   <ClassInterface(ClassInterfaceType.AutoDual), ComVisible(True)> Public MustInherit Class MyobConnectionBase
      Implements IMyobConnection

      ''' <summary>
      ''' Can be replaced only while the connection is not open; ConnectionType reads through it
      ''' without a null check.
      ''' </summary>
      Private _ConnectionProperties As IMyobConnectionProperties
      ''' <summary>
      ''' Errors and warnings from the last write, filled by the AddMyobError overloads and emptied
      ''' by ClearMyobErrors.
      ''' </summary>
      Protected _LastWriteErrors As New MyobErrorCollection
      ''' <summary>
      ''' Records written successfully in the last write; callers only ever get a read-only wrapper
      ''' over this list.
      ''' </summary>
      Private _LastWriteSuccessful As New ArrayList
      Private _RefetchIds As Boolean

      ''' <summary>
      ''' Nothing until a derived class creates a connection; State and the ConnectionProperties
      ''' setter both treat Nothing as closed.
      ''' </summary>
      Protected _Connection As IDbConnection
      Protected _ProgressProxy As ProgressProxy.ProgressProxy

      ''' <summary>
      ''' ConditionalIndexesActive is True only when this equals Active; any other value reads as
      ''' inactive.
      ''' </summary>
      Protected _ConditionalIndexes As MyobConnectionConditionalIndexesEnum

      Protected _loggerVerbose As ILog
      Protected _loggerDebug As ILog
      Protected _loggerNormal As ILog

      Protected _CardIdentifyBy As MyobConnectionCardIdentifyByEnum
      Protected _DuplicateInsert As MyobConnectionDuplicateInsertEnum

      ''' <summary>
      ''' When Nothing, SchemaVersion, CountryCode and DriverBuildNumber fall back to 0.0, an empty
      ''' string and 0.
      ''' </summary>
      Protected _CompanyFileInfo As MyobCompanyFileInfo

#Region "Constructor and related"
      ''' <summary>
      ''' Runs once before the type is first used, so log4net is set up before any instance
      ''' constructor asks LogManager for loggers.
      ''' </summary>
      Shared Sub New()
            Dim l4n As New InitialiseLog4net
            l4n.Initialise()
      End Sub

      ''' <summary>
      ''' Looks up three separately named loggers, so normal, debug and verbose output can each be
      ''' routed or silenced in the log4net configuration.
      ''' </summary>
      Sub New()
            _loggerNormal = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Normal")
            _loggerDebug = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Debug")
            _loggerVerbose = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Verbose")
      End Sub

#End Region


#Region "Setup: Abstract methods and properties"

      Public MustOverride ReadOnly Property ApplicationType() As MyobApplicationEnum _
         Implements IMyobConnection.ApplicationType

      Public MustOverride Sub OpenWithRetry(ByVal noAttempts As Integer, ByVal delayBetweenAttempts As TimeSpan) Implements IMyobConnection.OpenWithRetry
      Public MustOverride Sub Open() Implements IMyobConnection.Open
      Public MustOverride Sub Open(ByVal timeout As TimeSpan) Implements IMyobConnection.Open
      Public MustOverride Sub Close() Implements IMyobConnection.Close

      Public MustOverride Sub WriteRecord(ByVal [record] As MyobRecord) Implements IMyobConnection.WriteRecord

      Public MustOverride Sub WriteRecords(ByVal records() As MyobRecord) Implements IMyobConnection.WriteRecords
      Public MustOverride Sub WriteRecords(ByVal records As MyobRecordCollection) Implements IMyobConnection.WriteRecords
      Public MustOverride Sub WriteQueue(ByVal queue As MyobWriteQueue) Implements IMyobConnection.WriteQueue

      Public MustOverride Sub WriteRecordsWithBatchCommit(ByVal records() As MyobRecord, ByVal batchAmount As Integer) Implements IMyobConnection.WriteRecordsWithBatchCommit
      Public MustOverride Sub WriteRecordsWithBatchCommit(ByVal records As MyobRecordCollection, ByVal batchAmount As Integer) Implements IMyobConnection.WriteRecordsWithBatchCommit
      Public MustOverride Sub WriteRecordsWithBatchCommit(ByVal queue As MyobWriteQueue, ByVal batchAmount As Integer) Implements IMyobConnection.WriteRecordsWithBatchCommit

      Public MustOverride Function ReadRecordSet(ByVal query As String) As AdoTypes.Recordset Implements IMyobConnection.ReadRecordSet

      Public MustOverride Function ReadDataTable(ByVal query As String) As DataTable Implements IMyobConnection.ReadDataTable
      Public MustOverride Function ReadDataTable(ByVal query As OdbcCommand) As DataTable Implements IMyobConnection.ReadDataTable
      Public MustOverride Function ReadDataTable(ByVal query As String, ByVal tableType As Type) As DataTable Implements IMyobConnection.ReadDataTable
      Public MustOverride Function ReadDataTable(ByVal query As OdbcCommand, ByVal tableType As Type) As DataTable Implements IMyobConnection.ReadDataTable

      Public MustOverride Function ReadScalar(ByVal query As String) As Object Implements IMyobConnection.ReadScalar
      Public MustOverride Function ReadScalar(ByVal query As OdbcCommand) As Object Implements IMyobConnection.ReadScalar

      Public MustOverride Function ReadScalarDateTime(ByVal query As String) As DateTime Implements IMyobConnection.ReadScalarDateTime
      Public MustOverride Function ReadScalarDateTime(ByVal query As OdbcCommand) As DateTime Implements IMyobConnection.ReadScalarDateTime

      Public MustOverride Function ReadScalarDecimal(ByVal query As String) As Decimal Implements IMyobConnection.ReadScalarDecimal
      Public MustOverride Function ReadScalarDecimal(ByVal query As OdbcCommand) As Decimal Implements IMyobConnection.ReadScalarDecimal

      Public MustOverride Function ReadScalarDouble(ByVal query As String) As Double Implements IMyobConnection.ReadScalarDouble
      Public MustOverride Function ReadScalarDouble(ByVal query As OdbcCommand) As Double Implements IMyobConnection.ReadScalarDouble

      Public MustOverride Function ReadScalarInt32(ByVal query As String) As Int32 Implements IMyobConnection.ReadScalarInt32
      Public MustOverride Function ReadScalarInt32(ByVal query As OdbcCommand) As Int32 Implements IMyobConnection.ReadScalarInt32

      Public MustOverride Function ReadScalarString(ByVal query As String) As String Implements IMyobConnection.ReadScalarString
      Public MustOverride Function ReadScalarString(ByVal query As OdbcCommand) As String Implements IMyobConnection.ReadScalarString

      Public MustOverride Function RefetchId(ByVal [record] As MyobRecord) As Integer Implements IMyobConnection.RefetchId
      ''' <summary>
      ''' Only stored here; nothing in this class reads the flag.
      ''' </summary>
      Public Property RefetchIds() As Boolean Implements IMyobConnection.RefetchIds
         Get
            Return _RefetchIds
         End Get
         Set(ByVal value As Boolean)
            _RefetchIds = value
         End Set
      End Property

      Public MustOverride Sub DisableConditionalIndexes() Implements IMyobConnection.DisableConditionalIndexes
      Public MustOverride Sub EnableConditionalIndexes() Implements IMyobConnection.EnableConditionalIndexes

      Public MustOverride Sub SetCardIdentifyBy(newValue As MyobConnectionCardIdentifyByEnum) Implements IMyobConnection.SetCardIdentifyBy
      Public MustOverride Sub SetDuplicateInsert(newValue As MyobConnectionDuplicateInsertEnum) Implements IMyobConnection.SetDuplicateInsert

      Public MustOverride Function GetApplicationType() As MyobApplicationEnum Implements IMyobConnection.GetApplicationType
      Public MustOverride Function IsTimeBillingOnInvoice() As Boolean Implements IMyobConnection.IsTimeBillingOnInvoice
      Public MustOverride Function IsMultiCurrencyEnabled() As Boolean Implements IMyobConnection.IsMultiCurrencyEnabled

      Public MustOverride Function GetSchema_Columns() As DataTable Implements IMyobConnection.GetSchema_Columns
      Public MustOverride Function GetSchema_Columns(ByVal tableName As String) As DataTable Implements IMyobConnection.GetSchema_Columns
      Public MustOverride Function GetSchema_Tables() As DataTable Implements IMyobConnection.GetSchema_Tables

#End Region

#Region "Setup:Properties"

      Public Property ConnectionProperties() As IMyobConnectionProperties Implements IMyobConnection.ConnectionProperties
         Get
            Return _ConnectionProperties
         End Get
         Set(ByVal value As IMyobConnectionProperties)
            ' Changing properties is refused only while the connection reports Open; with no
            ' connection or a closed one the new value is accepted.
            If _Connection IsNot Nothing AndAlso _Connection.State = ConnectionState.Open Then
               Throw New InvalidOperationException("You cannot change the connection properties while a connection to Myob is open.")
            End If
            _ConnectionProperties = value
         End Set
      End Property

      Public ReadOnly Property ConnectionType() As MyobConnectionTypeEnum Implements IMyobConnection.ConnectionType
         Get
            ' Throws a NullReferenceException when no properties are set, including after Dispose
            ' has cleared them.
            Return ConnectionProperties.ConnectionType
         End Get
      End Property

      Public ReadOnly Property SchemaVersion() As Double Implements IMyobConnection.SchemaVersion
         Get
            If _CompanyFileInfo Is Nothing Then
               Return 0.0
            Else
               Return _CompanyFileInfo.DatabaseVersion
            End If
         End Get
      End Property

      Public ReadOnly Property CountryCode() As String Implements IMyobConnection.CountryCode
         Get
            If _CompanyFileInfo Is Nothing Then
               Return String.Empty
            Else
               Return _CompanyFileInfo.DataFileCountry
            End If
         End Get
      End Property

      Public ReadOnly Property DriverBuildNumber() As Integer Implements IMyobConnection.DriverBuildNumber
         Get
            If _CompanyFileInfo Is Nothing Then
               Return 0
            Else
               Return _CompanyFileInfo.DriverBuildNumber
            End If
         End Get
      End Property

      Public Property ProgressProxy() As ProgressProxy.ProgressProxy Implements IMyobConnection.ProgressProxy
         Get
            Return _ProgressProxy
         End Get
         Set(ByVal Value As ProgressProxy.ProgressProxy)
            _ProgressProxy = Value
         End Set
      End Property

      Public ReadOnly Property ConditionalIndexesActive() As Boolean Implements IMyobConnection.ConditionalIndexesActive
         Get
            Return _ConditionalIndexes = MyobConnectionConditionalIndexesEnum.Active
         End Get
      End Property

      Public ReadOnly Property CardIdentifyBy() As MyobConnectionCardIdentifyByEnum Implements IMyobConnection.CardIdentifyBy
         Get
            Return _CardIdentifyBy
         End Get
      End Property

      Public ReadOnly Property DuplicateInsert() As MyobConnectionDuplicateInsertEnum Implements IMyobConnection.DuplicateInsert
         Get
            Return _DuplicateInsert
         End Get
      End Property

      Public ReadOnly Property State() As Data.ConnectionState Implements IMyobConnection.State
         Get
            ' A connection never created reports Closed rather than failing.
            If _Connection Is Nothing Then
               Return ConnectionState.Closed
            Else
               Return _Connection.State
            End If
         End Get
      End Property

      Public ReadOnly Property CompanyFileInfo() As MyobCompanyFileInfo Implements IMyobConnection.CompanyFileInfo
         Get
            Return _CompanyFileInfo
         End Get
      End Property

#End Region

#Region "Connect and Disconnect"

      ''' <summary>
      ''' The integer is taken as milliseconds: 30000 becomes a TimeSpan of 30 seconds and is passed
      ''' to the abstract Open(TimeSpan).
      ''' </summary>
      Public Sub Open(ByVal timeout As Int32) Implements IMyobConnection.Open
         Me.Open(New TimeSpan(0, 0, 0, 0, timeout))
      End Sub

#End Region

#Region "Dispose"

      ''' <summary>
      ''' Standard dispose pattern: disposing work runs through the overridable overload, and
      ''' finalization is suppressed afterwards.
      ''' </summary>
      Public Overridable Overloads Sub Dispose() Implements System.IDisposable.Dispose
         Dispose(True)
         GC.SuppressFinalize(Me)
      End Sub


      ''' <summary>
      ''' Here only the properties reference is dropped; derived classes can override this overload
      ''' to release more.
      ''' </summary>
      Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
         If disposing Then
            If _ConnectionProperties IsNot Nothing Then
               _ConnectionProperties = Nothing
            End If
         End If
      End Sub

#End Region

#Region "CRUD"

      Public ReadOnly Property LastWriteErrors() As MyobErrorCollection Implements IMyobConnection.LastWriteErrors
         Get
            ' Throws only for BatchCommit, so the property is readable after a normal write and
            ' before any write (NotSet).
            If _LastWriteMethodType = WriteMethodType.BatchCommit Then Throw New InvalidOperationException(String.Format("Cannot access this property as the last write type was 'BatchCommit'.Use the LastBatchCommitWriteFileLogInfo property instead."))
            Return _LastWriteErrors
         End Get
      End Property

      Public ReadOnly Property LastWriteSuccessful() As System.Collections.IList Implements IMyobConnection.LastWriteSuccessful
         Get
            If _LastWriteMethodType = WriteMethodType.BatchCommit Then Throw New InvalidOperationException(String.Format("Cannot access this property as the last write type was 'BatchCommit'.Use the LastBatchCommitWriteFileLogInfo property instead."))
            ' ArrayList.ReadOnly wraps the live list, so callers see later Clear/Add calls but
            ' cannot change the list themselves.
            Return ArrayList.ReadOnly(_LastWriteSuccessful)
         End Get
      End Property


      ''' <summary>
      ''' Same guard and wrapper as LastWriteSuccessful, but typed as ArrayList for COM callers.
      ''' </summary>
      Public ReadOnly Property LastWriteSuccessfulCOM() As System.Collections.ArrayList Implements IMyobConnection.LastWriteSuccessfulCOM
         Get
            If _LastWriteMethodType = WriteMethodType.BatchCommit Then Throw New InvalidOperationException(String.Format("Cannot access this property as the last write type was 'BatchCommit'.Use the LastBatchCommitWriteFileLogInfo property instead."))
            Return ArrayList.ReadOnly(_LastWriteSuccessful)
         End Get
      End Property

      Public ReadOnly Property LastBatchCommitWriteFileLogInfo() As MyobWriteLogFileInfo Implements IMyobConnection.LastBatchCommitWriteFileLogInfo
         Get
            ' Throws only for NormalWrite, so before any write (NotSet) this returns the initial
            ' log info with zero counts and empty error lists.
            If _LastWriteMethodType = WriteMethodType.NormalWrite Then Throw New InvalidOperationException(String.Format("Cannot access this property as the last write type was 'NormalWrite'.Use the LastWriteErrors/LastWriteSuccessful properties instead."))
            Return _LastBatchCommitWriteFileLogInfo
         End Get
      End Property

      ''' <summary>
      ''' Set by derived write methods; the three LastWrite properties and
      ''' LastBatchCommitWriteFileLogInfo check it to decide which results are valid.
      ''' </summary>
      Protected _LastWriteMethodType As WriteMethodType = WriteMethodType.NotSet
      Protected _LastBatchCommitWriteFileLogInfo As New MyobWriteLogFileInfo(0, 0, 0, New MyobErrorCollection, New MyobErrorCollection)

      Public Sub WriteRecords(ByVal records As Object) Implements IMyobConnection.WriteRecords
         ' Uses exact type equality, so a subclass of MyobRecordCollection falls to the exception
         ' branch; Nothing throws a NullReferenceException at GetType.
         If records.GetType() Is GetType(MyobRecord()) Then
            Me.WriteRecords(DirectCast(records, MyobRecord()))
         ElseIf records.GetType() Is GetType(MyobRecordCollection) Then
            Me.WriteRecords(DirectCast(records, MyobRecordCollection))
         Else
            Throw New ArgumentException("Unexpected type of records argument: " & records.GetType().Name & ", must be MyobRecord() or MyobRecordCollection.")
         End If
      End Sub

      ''' <summary>
      ''' Empties the success list in place, which the wrappers already handed out also reflect.
      ''' </summary>
      Protected Sub ClearMyobSuccessful()
            _LastWriteSuccessful.Clear()
      End Sub

      Protected Sub AddMyobSuccessful(ByVal [record] As MyobRecord)
            _LastWriteSuccessful.Add([record])
      End Sub

      Protected Sub ClearMyobErrors()
            _LastWriteErrors.Clear()
      End Sub

      ''' <summary>
      ''' Appends each error in array order to the same list the single-error overload uses.
      ''' </summary>
      Protected Sub AddMyobError(ByVal errors() As MyobError)
            For Each err As MyobError In errors
                  _LastWriteErrors.Add(err)
            Next
      End Sub

      Protected Sub AddMyobError(ByVal err As MyobError)
            _LastWriteErrors.Add(err)
      End Sub

      'Add a MYOB error to the internal list from an Odbc exception.
      Protected Sub AddMyobError(ByVal ex As OdbcException, ByVal recordInError As MyobRecord)

         ' Declared once outside the loop; every branch either assigns a fresh MyobError or
         ' throws, so no value carries over from the previous OdbcError.
         Dim err As MyobError
         ' Each OdbcError is classified by its native number. For example, 10123 becomes Error
         ' 123, 45 stays Warning 45, 20500 stays OdbcError 20500 with a cleaned message, and 0
         ' becomes OdbcError 0 with the raw message.
         For Each odErr As OdbcError In ex.Errors
            'Implementation note: Can't use Enum.IsDefined to check the received odErr.NativeError int value 
            'because there are hundreds of MYOB warnings and thousands of MYOB errors.
            If odErr.NativeError >= 10000 AndAlso odErr.NativeError < 20000 Then
               'Warning: Its actually an error, subtract 10000 from the error number to get the correct reference number
               err = New MyobError(MyobErrorType.Error, _
                                   odErr.NativeError - 10000, _
                                   CleanErrorDescription(odErr.Message), _
                                   recordInError)
            ElseIf odErr.NativeError >= 1 AndAlso odErr.NativeError < 10000 Then
               'Actually a warning
               err = New MyobError(MyobErrorType.Warning, _
                                    odErr.NativeError, _
                                    CleanErrorDescription(odErr.Message), _
                                    recordInError)
            ElseIf odErr.NativeError >= 20000 Then
               'Actually an Odbc error
               err = New MyobError(MyobErrorType.OdbcError, _
                                   odErr.NativeError, _
                                   CleanErrorDescription(odErr.Message), _
                                   recordInError)
            ElseIf odErr.NativeError = 0 Then
               'Not sure why gets this number ?
               err = New MyobError(MyobErrorType.OdbcError, _
                                   0, _
                                   odErr.Message, _
                                   recordInError)
            Else
               ' Only negative native numbers reach here; errors from earlier entries in ex.Errors
               ' stay in _LastWriteErrors when this throws.
               Throw New ApplicationException("Unexpected MYOB error in MyobConnectionBase.AddMyobError(): " & odErr.NativeError.ToString & ", Num: " & odErr.NativeError.ToString)
            End If
            If Not err Is Nothing Then
               _LastWriteErrors.Add(err)
               ' Links the record back to its error; when one record gets several errors, the last
               ' one processed stays on the record.
               If Not err.Record Is Nothing Then err.Record.ErrorInternal = err
            End If
         Next
      End Sub

      'Add a MYOB error to the internal list from an Odbc exception.
      Protected Sub AddMyobError(ByVal ex As OdbcException)
            Me.AddMyobError(ex, Nothing)
      End Sub

      ''' <summary>
      ''' Compares through rec.Equals, so the match follows whatever equality MyobRecord defines;
      ''' records with no matching error give False.
      ''' </summary>
      Protected Function MyobErrorsContainsRecord(ByVal rec As MyobRecord) As Boolean
         If rec Is Nothing Then Throw New ArgumentNullException("rec")
         For Each err As MyobError In _LastWriteErrors
            If rec.Equals(err.Record) Then
               Return True
            End If
         Next
         Return False
      End Function

      'Remove unwanted characters from error description string
      Private Function CleanErrorDescription(ByVal description As String) As String
         Dim workingCopy As String = description
         ' Keeps the text after the first dash. For example, "Driver - Card not found " becomes
         ' "Card not found". With no dash, IndexOf gives -1, so the whole string is kept and only
         ' trimmed.
         workingCopy = workingCopy.Substring(workingCopy.IndexOf("-") + 1, workingCopy.Length - workingCopy.IndexOf("-") - 1)

         Return workingCopy.Trim()
      End Function

      <Obsolete("GetErrorDescription() is not needed. Use CleanErrorDescription() method instead", False)> _
      Private Function GetErrorDescription(ByVal errorType As MyobErrorType, ByVal errorNumber As Integer) As String
         Dim q As New StringBuilder
         q.Append("SELECT Description FROM ")
         Select Case errorType
            Case MyobErrorType.Error
               q.Append("ImportErrors ")
            Case MyobErrorType.Warning
               q.Append("ImportWarnings ")
            Case MyobErrorType.OdbcError
               q.Append("InternalODBCErrors ")
         End Select
         q.Append("WHERE ")
         Select Case errorType
            Case MyobErrorType.Error
               q.Append("ImportErrorID = ")
            Case MyobErrorType.Warning
               q.Append("ImportWarningID = ")
            Case MyobErrorType.OdbcError
               q.Append("NativeErrorNumber = ")
         End Select
         q.Append(errorNumber)
         Return CStr(ReadScalar(q.ToString))
      End Function

#End Region

#Region "Misc support methods"

      ''' <summary>
      ''' This method will populate a datatable object of the given type with the rows of another datatable, converting each value to the type of its column.
      ''' </summary>
      ''' <param name="dataTableType">The type of the datatable to populate</param>
      ''' <param name="data">A datatable to be converted to strong typing</param>
      ''' <returns>A datatable containing strongly typed columns</returns>
      Protected Function StronglyTypeDatatable(ByVal dataTableType As Type, ByVal data As System.Data.DataTable) As System.Data.DataTable

         ' IsSubclassOf accepts only types derived from DataTable; DataTable itself fails this
         ' test.
         If Not dataTableType.IsSubclassOf(GetType(System.Data.DataTable)) Then Throw New ArgumentException("dataTableType argument must be a subtype of Data.DataTable or an instance of Data.DataTable.", "dataTableType")

         'create a new instance of the datatable
         Dim result As Data.DataTable = Activator.CreateInstance(dataTableType, False)

         ' Each source row becomes a new row of the freshly created typed table, so the result has
         ' the same row count and order as data.
         For Each dr As Data.DataRow In data.Rows

            'populate the table with the schema
            Dim row As Data.DataRow = result.NewRow()

            For i As Integer = 0 To data.Columns.Count - 1

               ' Columns are matched by name: source columns missing from the result are skipped,
               ' and result columns missing from the source keep the new row's defaults.
               If result.Columns.Contains(data.Columns(i).ColumnName) Then

                  'set the value for this row if it contains a value
                  If dr.IsNull(i) Then
                     'null value, do nothing
                  End If
                  ' Each value is converted to the target column's type. For example, a string
                  ' "42" going into an Int32 column is stored as 42, and DBNull is stored as
                  ' DBNull.
                  row(data.Columns(i).ColumnName) = ConvertToType(dr(i), result.Columns(data.Columns(i).ColumnName).DataType)
               End If
            Next
            result.Rows.Add(row)
         Next
         Return result
      End Function

      ''' <summary>
      ''' Method to convert a value to the specfied type. This method is pretty ugly but it works
      ''' </summary>
      ''' <param name="val">An object for converting</param>
      ''' <param name="t">A Type to convert the value to</param>
      ''' <returns>The converted object</returns>
      Private Function ConvertToType(ByVal val As Object, ByVal t As System.Type) As Object
         ' Checked first, so nulls pass through for any target type, including those that would
         ' otherwise throw below.
         If TypeOf val Is DBNull Then
            Return DBNull.Value
         ElseIf t Is GetType(Int32) Then
            Return Convert.ToInt32(val)
         ElseIf t Is GetType(String) Then
            Return CStr(val)
         ElseIf t Is GetType(Double) Then
            Return Convert.ToDouble(val)
         ElseIf t Is GetType(Short) Then
            Return Convert.ToInt16(val)
         ElseIf t Is GetType(DateTime) Then
            Return Convert.ToDateTime(val)
         ElseIf t Is GetType(Decimal) Then
            Return Convert.ToDecimal(val)
         ElseIf t Is GetType(Boolean) Then
            Return Convert.ToBoolean(val)
         ElseIf t Is GetType(Byte()) Then
            ' Binary columns are refused explicitly, separately from the general unsupported-type
            ' case.
            Throw New NotImplementedException("Strongly typed binary data is not supported.")
         Else
            ' Any type not listed, such as Int64 or Single, throws, which also aborts
            ' StronglyTypeDatatable.
            Throw New ArgumentException("Unsupported type in call to ConvertToType: " & t.FullName)
         End If
      End Function

      ''' <summary>
      ''' Scans every entry in the collection linearly and returns True on the first matching native
      ''' number.
      ''' </summary>
      Protected Function OdbcErrorExists(ByVal nativeErrorNumber As Integer, ByVal errors As OdbcErrorCollection) As Boolean
         For Each [error] As OdbcError In errors
            If [error].NativeError = nativeErrorNumber Then Return True
         Next
         Return False
      End Function

      'Helper function to get ADODB data type from Clr type
      Protected Function AdodbTypeFromType(ByVal t As Type) As DataTypeEnum
         ' Checks types one by one; note that Decimal maps to adCurrency and String to the wide
         ' adVarWChar. Any type not listed reaches the exception.
         If t Is GetType(Int32) Then Return DataTypeEnum.adInteger
         If t Is GetType(String) Then Return DataTypeEnum.adVarWChar
         If t Is GetType(Boolean) Then Return DataTypeEnum.adBoolean
         If t Is GetType(Double) Then Return DataTypeEnum.adDouble
         If t Is GetType(Decimal) Then Return DataTypeEnum.adCurrency
         If t Is GetType(Single) Then Return DataTypeEnum.adSingle
         If t Is GetType(DateTime) Then Return DataTypeEnum.adDate
         If t Is GetType(Int16) Then Return DataTypeEnum.adSmallInt
         If t Is GetType(Byte) Then Return DataTypeEnum.adUnsignedTinyInt
         If t Is GetType(Char) Then Return DataTypeEnum.adChar
         If t Is GetType(Int64) Then Return DataTypeEnum.adBigInt

         Throw New ApplicationException("Unexpected type '" & t.Name & "' in AdodbTypeFromType.")
      End Function

      ''' <summary>
      ''' Instance wrappers, so interface and COM callers get the same rules as the shared
      ''' converters.
      ''' </summary>
      Function ConvertAccountCodeToInteger(ByVal accountCode As String) As Integer _
          Implements IMyobConnection.ConvertAccountCodeToInteger
            Return MyobConnectionBase.AccountCodeToInteger(accountcode)
      End Function

      Function ConvertAccountCodeToString(ByVal accountCode As Integer) As String _
          Implements IMyobConnection.ConvertAccountCodeToString
            Return MyobConnectionBase.AccountCodeToString(accountcode)
      End Function

		''' <summary>
		''' Converts an account code from "-" format to integer.
		''' </summary>
		''' <param name="accountCode">Account code to convert</param>
		''' <returns>Integer account code</returns>
		Public Shared Function AccountCodeToInteger(ByVal accountCode As String) As Integer
			Dim returnValue As Integer

			Try
				' Every dash is removed before conversion, so "1-2345" and "12-345" both give
				' 12345; a Nothing code throws inside the Try and is rethrown as a validation
				' error.
				returnValue = Convert.ToInt32(accountCode.Replace("-", String.Empty))
			Catch ex As Exception
				Throw New Common.MyobValidationException("Unable to convert '" & accountCode & "' to integer account code: cannot convert to integer after removing '-'.", ex)
			End Try

			' Valid codes are five digits, 10000 to 99999, matching the dashed range 1-0000 to
			' 9-9999.
			If returnValue < 10000 OrElse returnValue > 99999 Then
				Throw New Common.MyobValidationException("Unable to convert '" & accountCode & "' to integer account code: it is outside the allowable range of Myob account codes (1-0000 to 9-9999).")
			End If

			Return returnValue
		End Function

		''' <summary>
		''' Converts an account code from integer to "-" format.
		''' </summary>
		''' <param name="accountCode">Account code to convert</param>
		''' <returns>String account code</returns>
		Public Shared Function AccountCodeToString(ByVal accountCode As Integer) As String
			If accountCode < 10000 OrElse accountCode > 99999 Then
				Throw New ArgumentOutOfRangeException("Unable to convert account code '" + accountCode.ToString() + "' to string: it is outside the allowable range of Myob account codes (1-0000 to 9-9999).")
			End If

			' The first digit goes before the dash and the next four after it: 12345 becomes
			' "1-2345" and 10000 becomes "1-0000".
			Return accountCode.ToString("#-0000")
		End Function

      '''<summary>
      '''Fix account budget ID column. Needed since AccountBudgetID is not a key field in the Myob database.
      '''</summary>
      Public Shared Sub FixAccountBudgetIDColumn(ByVal dt As System.Data.DataTable)

         ' Tables missing either column are left untouched.
         If (dt.Columns.Contains("FinancialYear") AndAlso dt.Columns.Contains("AccountBudgetID")) Then

            ' Unlocked only for the rewrite below and locked again afterwards; it ends ReadOnly
            ' even if it started writable.
            dt.Columns("AccountBudgetID").ReadOnly = False

            Dim AccountBudgetIDsFound As New Hashtable

            For Each dr As DataRow In dt.Rows
               'Collision
               Do While AccountBudgetIDsFound.Contains(dr("AccountBudgetID"))
                  ' A repeated ID is bumped by twice the row count until it is unused. For
                  ' example, with 3 rows of ID 5, the second becomes 11, and the third goes to 11
                  ' and then 17.
                  dr("AccountBudgetID") = CInt(dr("AccountBudgetID")) + (dt.Rows.Count * 2)
               Loop
               AccountBudgetIDsFound.Add(dr("AccountBudgetID"), Nothing)

            Next
            dt.Columns("AccountBudgetID").ReadOnly = True

         End If
      End Sub


      ''' <summary>
      ''' The output is the command text, a newline, and then one line per parameter from
      ''' ParameterToString.
      ''' </summary>
      Protected Function CommandToString(ByVal cmd As OdbcCommand) As String
         'Dump the command text with parameters
         Dim commandText As StringBuilder
         commandText = New StringBuilder
         commandText.Append(cmd.CommandText)
         commandText.Append(Environment.NewLine)
         For Each param As OdbcParameter In cmd.Parameters
            commandText.Append(ParameterToString(param))
         Next
         Return commandText.ToString

      End Function

      ''' <summary>
      ''' Produces one line such as "Name: p1, Type: String, Size: 10, Value: 'abc', " followed by a
      ''' newline.
      ''' </summary>
      Protected Function ParameterToString(ByVal p As OdbcParameter) As String

         Dim param As New StringBuilder
         param.Append("Name: ")
         param.Append(p.ParameterName)
         param.Append(", ")
         param.Append("Type: ")
         param.Append(p.DbType.ToString)
         param.Append(", ")
         param.Append("Size: ")
         param.Append(p.Size)
         param.Append(", ")
         param.Append("Value: '")
         ' StringBuilder.Append of a Nothing value adds nothing, so a null parameter shows as
         ' Value: ''.
         param.Append(p.Value)
         param.Append("', ")
         param.Append(Environment.NewLine)

         Return param.ToString

      End Function
#End Region

   End Class

End Namespace
