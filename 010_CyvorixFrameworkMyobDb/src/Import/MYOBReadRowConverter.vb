' Converts rows read from the MYOB read-access model, passed in as DataRow objects, into
' MyobRecord rows of the write model for five tables: accounts, customers, employees, suppliers
' and jobs. ConvertReadToWriteRow checks its arguments and hands the row to one ConvertNNNN method
' per table. Each of those builds an empty record for the configured schema, copies or translates
' source columns, and skips any column listed as an exclusion for that table. Foreign-key IDs in
' the source row are turned into display values through FetchRow. FetchRow scans whole lookup
' tables that are loaded once through the source connection and kept in a shared cache until
' ClearCache or Dispose. The connection is opened when a table is loaded, then closed or left open
' according to the close flag chosen at construction.
Imports System.Text
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports System.Data.Common
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.Mappings
Imports log4net

Namespace Import

    ''' <summary>
    ''' Converter class that takes rows from the MYOB read-access model and 
    ''' creates rows in the write access model.
    ''' </summary>
    ''' <remarks>Read the comments on <see cref="ConvertReadToWriteRow"/>.</remarks>
    Public Class MYOBReadRowConverter

        Implements IDisposable

#Region "Fields"

        ''' <summary>
        ''' The log4net logger is fetched under a fixed debug logger name. It is used only for the
        ''' construction message and for one debug line per converted row.
        ''' </summary>
        Private _Logger As ILog
        ''' <summary>
        ''' This schema version is passed to every ConvertNNNN method. Each of them accepts only the
        ''' five versions in its Select Case and throws ApplicationException for any other. An
        ''' unsupported value is therefore not caught at construction, only on the first conversion.
        ''' </summary>
        Private _schema As MyobSchemaVersionEnum2
        ''' <summary>
        ''' Guards Dispose, so the cache is released only once even when Dispose is called several
        ''' times.
        ''' </summary>
        Private disposed As Boolean = False
        ''' <summary>
        ''' Decides what CreateDatatableFromMYOB does with the connection after loading a lookup
        ''' table. The three-argument constructor keeps the default True, which closes the
        ''' connection after every table load. The four-argument constructor lets the caller choose.
        ''' </summary>
        Private _closeConnectionsAfterConvert As Boolean = True
        ''' <summary>
        ''' Lookup tables keyed by table name, each holding the full result of a SELECT * on that
        ''' table. The keys are exact-case strings under the default Hashtable comparer.
        ''' FetchDatatableFromCache fills the cache lazily and never refreshes it by itself, so rows
        ''' added at the source after the first load stay invisible until ClearCache is called.
        ''' </summary>
        Private _TableCache As New Hashtable
        ''' <summary>
        ''' The connection is used only to load lookup tables. The converter opens and closes it but
        ''' never disposes it, so the caller keeps ownership of it.
        ''' </summary>
        Private _SourceMyobConnection As IMyobConnection = Nothing
        ''' <summary>
        ''' Pairs of (table name, source column name). GetFieldExclusionsForTable filters them by
        ''' table on every conversion. Nothing is allowed and means that no column is excluded.
        ''' </summary>
        Private _SynchroniseFieldExclusions As List(Of KeyValuePair(Of String, String)) = Nothing

#End Region

#Region "Properties"

        ''' <summary>
        ''' Replacing the connection through this setter does not clear the table cache. Lookup
        ''' tables already loaded from the previous connection keep being served, so call ClearCache
        ''' as well when switching data sources. Unlike the constructors, the setter does not reject
        ''' Nothing.
        ''' </summary>
        Public Property SourceMyobConnection() As IMyobConnection
            Get
                Return _SourceMyobConnection
            End Get
            Set(ByVal value As IMyobConnection)
                _SourceMyobConnection = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the same list instance the constructor received. Exclusions are recomputed from
        ''' it on every conversion, so changes a caller makes to it take effect on the next row.
        ''' </summary>
        Public ReadOnly Property SynchroniseFieldExclusions() As List(Of KeyValuePair(Of String, String))
            Get
                Return _SynchroniseFieldExclusions
            End Get
        End Property

#End Region

#Region "Ctor"

        ''' <summary>
        ''' Builds a converter that closes the source connection after every lookup-table load. A
        ''' null connection throws ArgumentNullException before any other field is set. The
        ''' exclusions list may be Nothing.
        ''' </summary>
        Public Sub New(ByVal sourceMyobConnection As IMyobConnection, _
                       ByVal schema As MyobSchemaVersionEnum2, _
                       ByVal synchroniseFieldExclusions As List(Of KeyValuePair(Of String, String)))
            If IsNothing(sourceMyobConnection) Then
                Throw New ArgumentNullException("Myob Connection parameter cannot be null.")
            Else
                _SourceMyobConnection = sourceMyobConnection
            End If
            _schema = schema
            _SynchroniseFieldExclusions = synchroniseFieldExclusions
            _Logger = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Debug")
            _Logger.DebugFormat("Created converter with schema '{0}'.", _schema.ToString)
        End Sub

        ''' <summary>
        ''' Same as the other constructor, but the caller chooses the close behaviour. With
        ''' closeConnectionsAfterEachConvert False, each table load leaves the connection in the
        ''' state it found it: open if it was open, closed if it was closed.
        ''' </summary>
        Public Sub New(ByVal sourceMyobConnection As IMyobConnection, _
                       ByVal schema As MyobSchemaVersionEnum2, _
                       ByVal closeConnectionsAfterEachConvert As Boolean, _
                       ByVal synchroniseFieldExclusions As List(Of KeyValuePair(Of String, String)))
            If IsNothing(sourceMyobConnection) Then
                Throw New ArgumentNullException("Myob Connection parameter cannot be null.")
            Else
                _SourceMyobConnection = sourceMyobConnection
            End If
            _schema = schema
            _SynchroniseFieldExclusions = synchroniseFieldExclusions
            _closeConnectionsAfterConvert = closeConnectionsAfterEachConvert
            _Logger = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Debug")
            _Logger.DebugFormat("Created converter with schema '{0}'.", _schema.ToString)
        End Sub

#End Region

#Region "Public Enums"

        ''' <summary>
        ''' Selects the table for ConvertReadToWriteRow. NotSet is the enum's zero value, so an
        ''' uninitialised variable of this type is rejected there with ArgumentException.
        ''' </summary>
        Public Enum ReadTableTypeEnum
            NotSet
            Accounts
            Customers
            Employees
            Jobs
            Suppliers
        End Enum

        ''' <summary>
        ''' Decides whether the name column may bypass exclusions. With NewRecord, AccountName,
        ''' JobName or LastName is copied even when excluded. With UpdateRecord the name column
        ''' obeys the exclusions like the optional columns do. AccountNumber and JobNumber are
        ''' copied for both record types.
        ''' </summary>
        Public Enum RecordTypeEnum
            NewRecord
            UpdateRecord
        End Enum

#End Region

#Region "Methods"

        ''' <summary>
        ''' Maps a source table name to its enum value by exact, case-sensitive match. For example,
        ''' "Jobs" gives Jobs, while "jobs" or " Jobs" falls to Case Else and throws
        ''' ArgumentException. No name maps to NotSet.
        ''' </summary>
        Public Function ConvertTableNameToReadTableType(ByVal tableName As String) As ReadTableTypeEnum
            Select Case tableName
                Case "Accounts"
                    Return ReadTableTypeEnum.Accounts
                Case "Jobs"
                    Return ReadTableTypeEnum.Jobs
                Case "Customers"
                    Return ReadTableTypeEnum.Customers
                Case "Employees"
                    Return ReadTableTypeEnum.Employees
                Case "Suppliers"
                    Return ReadTableTypeEnum.Suppliers
                Case Else
                    Throw New ArgumentException("Cannot convert table '" & tableName & "' to table type. " & _
                                                "NB: This method is case sensitive.")
            End Select
        End Function

        ''' <summary>
        ''' Empties the lookup cache, so the next FetchRow against each table reloads it from the
        ''' source connection. Use it after the source data has changed or the connection has been
        ''' replaced.
        ''' </summary>
        Public Sub ClearCache()
            _TableCache.Clear()
        End Sub

        ''' <summary>
        ''' Converts read rows to write model rows.
        ''' </summary>
        ''' <param name="readRow">The read row to be converted.</param>
        ''' <param name="tableType">The table that the source row will be converted from. 
        ''' If an un-recognized table type is passed in an exception will be thrown.</param>
        ''' <remarks>
        ''' <list type="number">
        '''     <item><description>When converting read rows 
        '''     in the Import schema, brand new records will be imported as normal, however update rows 
        '''     will only contain some of the columns, as only some of the values are able to be modified. 
        '''     The owner of the data should specify which records columns can be modified (update) and 
        '''     which fields cannot be modified. This is specified by marking the column exclusions as 
        '''     RecordTypeEnum.UpdateRecord.</description></item>
        '''     <item><description>The second scenario where column exclusions are used is when 
        '''     converting read rows from the Import schema to the MyobStaging schema. Only the values 
        '''     that are specified to be import columns will be imported to the staging area. For more 
        '''     information see method <see cref="GetFieldExclusionsForTable(String)"/></description></item>
        ''' </list>
        ''' <para>In the case where the converter is used in the context of the 2 scenarios 
        ''' listed above, the client code should ensure that the <see cref="SynchroniseFieldExclusions"/> property is set.</para>
        ''' </remarks>
        Public Function ConvertReadToWriteRow(ByVal readRow As DataRow, _
                                              ByVal tableType As ReadTableTypeEnum, _
                                              ByVal recordType As RecordTypeEnum) As MyobRecord
            ' The checks run in this order, so NotSet is rejected before the null-row check. A
            ' call with both problems reports the table type.
            If tableType = ReadTableTypeEnum.NotSet Then
                Throw New ArgumentException("tableType parameter is not set.")
            ElseIf IsNothing(readRow) Then
                Throw New ArgumentNullException("Read row parameter cannot be null.")
            Else
                ' Each branch below either assigns builtRecord or throws, so the debug line after
                ' the Select always has a record to read.
                Dim builtRecord As MyobRecord = Nothing
                ' Each ConvertNNNN method receives the converter's _schema field rather than a
                ' per-call value. One converter instance therefore produces records for a single
                ' schema only.
                Select Case tableType
                    Case ReadTableTypeEnum.Accounts
                        builtRecord = ConvertAccounts(readRow, _schema, recordType)
                    Case ReadTableTypeEnum.Customers
                        builtRecord = ConvertCustomers(readRow, _schema, recordType)
                    Case ReadTableTypeEnum.Employees
                        builtRecord = ConvertEmployees(readRow, _schema, recordType)
                    Case ReadTableTypeEnum.Suppliers
                        builtRecord = ConvertSuppliers(readRow, _schema, recordType)
                    Case ReadTableTypeEnum.Jobs
                        builtRecord = ConvertJobs(readRow, _schema, recordType)
                    ' NotSet is already rejected and all five named values are handled above. This
                    ' branch is reached only when an integer outside the named values has been
                    ' cast to ReadTableTypeEnum.
                    Case Else
                        Throw New ArgumentException("Cannot convert row from table '" & tableType.ToString & _
                                                    "'. NB: Ensure tablename is case sensitive.")
                End Select
                ' Logs both the write table's SchemaVersion and the SchemaVersion held in its
                ' SchemaInfo, so the two can be compared in the debug log.
                _Logger.DebugFormat("Converted a '{0}' row with schema '{1}'-'{2}'.", tableType.ToString, _
                                    builtRecord.Table.SchemaVersion.ToString, builtRecord.Table.SchemaInfo.SchemaVersion)

                Return builtRecord
            End If
        End Function

#Region "ConvertNNNN Methods"

        ''' <summary>
        ''' Converts a readrow to a returnable write record.
        ''' </summary>
        ''' <returns>The returned record will have the "schema" version set to 
        ''' the value of the parameter passed in.</returns>
        Private Function ConvertAccounts(ByVal readRow As DataRow, _
                                ByVal schema As MyobSchemaVersionEnum2, _
                                ByVal recordType As RecordTypeEnum) As MyobRecord
            ' All five listed schema versions share one mapping. A new version has to be added to
            ' this Case list; otherwise it reaches Case Else and throws ApplicationException.
            Select Case schema
                Case MyobSchemaVersionEnum2.Version80, MyobSchemaVersionEnum2.Version104, _
                        MyobSchemaVersionEnum2.Version111, MyobSchemaVersionEnum2.Version135, _
                        MyobSchemaVersionEnum2.Version140

                    Dim acctType As String
                    ' A new write table is built on every call, so each returned record belongs to
                    ' its own MyobTable instance and records from separate calls share no table.
                    Dim wTable As New MyobTable(schema, MyobTableEnum.Accounts)
                    Dim wRecord As MyobRecord = wTable.NewRow
                    ' Exclusions are looked up with any "Import_" text removed from the write
                    ' table name. A table named, say, "Import_Accounts" therefore uses exclusion
                    ' keys registered under "Accounts". The list is rebuilt for every row.
                    Dim exclusions As List(Of String) = GetFieldExclusionsForTable(wTable.TableName.Replace("Import_", ""))

                    ' The account number is the one column copied unconditionally, whatever the
                    ' exclusions or record type. It goes through CStr and then
                    ' AccountCodeToInteger, so a DBNull value throws InvalidCastException at CStr.
                    wRecord.Item("AccountNumber").Value = MyobConnectionBase.AccountCodeToInteger(CStr(readRow.Item("AccountNumber")))
                    ' A new record always gets its name. An update gets it only when AccountName
                    ' is not excluded. Exclusion keys are source column names, not write column
                    ' names: CompanyTradingName below guards TradingName, and AccountDescription
                    ' guards Description.
                    If recordType = RecordTypeEnum.NewRecord OrElse Not exclusions.Contains("AccountName") Then
                        wRecord.Item("AccountName").Value = readRow.Item("AccountName")
                    End If
                    If Not exclusions.Contains("BankAccountNumber") Then
                        wRecord.Item("BankAccountNumber").Value = readRow.Item("BankAccountNumber")
                    End If
                    If Not exclusions.Contains("BankAccountName") Then
                        wRecord.Item("BankAccountName").Value = readRow.Item("BankAccountName")
                    End If
                    If Not exclusions.Contains("CompanyTradingName") Then
                        wRecord.Item("TradingName").Value = readRow.Item("CompanyTradingName")
                    End If
                    If Not exclusions.Contains("BankCode") Then
                        wRecord.Item("BankCode").Value = readRow.Item("BankCode")
                    End If
                    If Not exclusions.Contains("AccountDescription") Then
                        wRecord.Item("Description").Value = readRow.Item("AccountDescription")
                    End If
                    If Not exclusions.Contains("BSBCode") Then
                        wRecord.Item("BSBNumber").Value = readRow.Item("BSBCode")
                    End If

                    ' For Y/N flags, a source value of "Y" becomes MyobBooleanNonZeroEnum.Yes and
                    ' any other value, including "N" or an empty string, becomes No. CStr runs
                    ' before the exclusion test, so a DBNull in IsTotal throws even when IsTotal
                    ' is excluded. The same holds for the other flag blocks written this way.
                    If CStr(readRow.Item("IsTotal")) = "Y" Then
                        If Not exclusions.Contains("IsTotal") Then
                            wRecord.Item("ReportSubtotal").Value = MyobBooleanNonZeroEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsTotal") Then
                            wRecord.Item("ReportSubtotal").Value = MyobBooleanNonZeroEnum.No
                        End If
                    End If
                    If CStr(readRow.Item("IsSelfBalancing")) = "Y" Then
                        If Not exclusions.Contains("IsSelfBalancing") Then
                            wRecord.Item("SelfBalancing").Value = MyobBooleanNonZeroEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsSelfBalancing") Then
                            wRecord.Item("SelfBalancing").Value = MyobBooleanNonZeroEnum.No
                        End If
                    End If
                    ' DirectEntryUserID is copied only when LookupMappings.IsEmptyField reports a
                    ' value. It is converted with CInt, so a non-numeric string throws
                    ' InvalidCastException.
                    If Not LookupMappings.IsEmptyField(readRow.Item("DirectEntryUserID")) Then
                        If Not exclusions.Contains("DirectEntryUserID") Then
                            wRecord.Item("DirectEntryUserID").Value = CInt(readRow.Item("DirectEntryUserID"))
                        End If
                    End If
                    If CStr(readRow.Item("CreateBankFiles")) = "Y" Then
                        If Not exclusions.Contains("CreateBankFiles") Then
                            wRecord.Item("CreateBankFile").Value = MyobBooleanNonZeroEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("CreateBankFiles") Then
                            wRecord.Item("CreateBankFile").Value = MyobBooleanNonZeroEnum.No
                        End If
                    End If
                    If CStr(readRow.Item("IsInactive")) = "Y" Then
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("InactiveAccount").Value = MyobBooleanNonZeroEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("InactiveAccount").Value = MyobBooleanNonZeroEnum.No
                        End If
                    End If
                    ' Only AccountTypeID "H" marks a header account. Every other type ID writes
                    ' Header = No, unless AccountTypeID is excluded.
                    If CStr(readRow.Item("AccountTypeID")) = "H" Then
                        If Not exclusions.Contains("AccountTypeID") Then
                            wRecord.Item("Header").Value = MyobBooleanNonZeroEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("AccountTypeID") Then
                            wRecord.Item("Header").Value = MyobBooleanNonZeroEnum.No
                        End If
                    End If
                    ' The tax code is stored as its code text, not its ID. TaxCodeID is matched in
                    ' the cached TaxCodes table and that row's TaxCode column is copied. An empty
                    ' code leaves the write field unset. The lookup happens only when TaxCodeID is
                    ' neither excluded nor empty.
                    If Not exclusions.Contains("TaxCodeID") AndAlso Not LookupMappings.IsEmptyField(readRow.Item("TaxCodeID")) Then
                        Dim taxCodeRow As DataRow = FetchRow("TaxCodes", New FieldValueDuple() {New FieldValueDuple("TaxCodeID", readRow.Item("TaxCodeID"))})
                        Dim taxCode As Object = taxCodeRow.Item("TaxCode")
                        If Not LookupMappings.IsEmptyField(taxCode) Then
                            wRecord.Item("TaxCode").Value = CStr(taxCode)
                        End If
                    End If
                    ' The account type is derived before the exclusion check.
                    ' ConvertIntoAccountType therefore runs even when both classification columns
                    ' are excluded, and it throws ArgumentException for an unrecognised pair.
                    ' Example: classification "A" with sub-classification "B" gives "Bank"; "EQ"
                    ' gives "Equity" whatever the sub-classification holds.
                    acctType = ConvertIntoAccountType(CStr(readRow.Item("AccountClassificationID")), _
                                                      CStr(readRow.Item("SubAccountClassificationID")))
                    ' AccountType is written only when neither classification column is excluded.
                    ' Excluding either one leaves it unset, even though the value was already
                    ' derived above.
                    If Not exclusions.Contains("AccountClassificationID") AndAlso _
                       Not exclusions.Contains("SubAccountClassificationID") AndAlso _
                       Not LookupMappings.IsEmptyField(acctType) Then
                        wRecord.Item("AccountType").Value = acctType
                    End If
                    ' "N/A" means no cash-flow classification and leaves the field unset. For any
                    ' other value only the first character of the ID is written, so a longer ID is
                    ' cut down to one letter.
                    If Not exclusions.Contains("CashFlowClassificationID") AndAlso _
                       CStr(readRow.Item("CashFlowClassificationID")) <> "N/A" Then
                        wRecord.Item("CashFlowClassification").Value = CStr(readRow.Item("CashFlowClassificationID")).Substring(0, 1)
                    End If
                    ' Reads the AccountType assigned above, so this step must stay after that
                    ' block. The last cheque number is copied only when the derived type equals
                    ' the string "Bank" exactly; other account types leave LastChequeNumber unset.
                    If Not exclusions.Contains("LastChequeNumber") AndAlso wRecord.Item("AccountType").Value.Equals("Bank") Then
                        wRecord.Item("LastChequeNumber").Value = readRow.Item("LastChequeNumber")
                    End If

                    Return wRecord
                Case Else
                    ' Unsupported schemas fail with ApplicationException, unlike the argument
                    ' checks elsewhere in this class, which use ArgumentException or
                    ' ArgumentNullException.
                    Throw New ApplicationException(String.Format("Cannot convert row as the schema '{0}' is not supported.", schema.ToString))
            End Select
        End Function

        Private Function ConvertJobs(ByVal readrow As DataRow, _
                                     ByVal schema As MyobSchemaVersionEnum2, _
                                     ByVal recordType As RecordTypeEnum) As MyobRecord
            ' Uses the same five schema versions as the account conversion. A version added there
            ' has to be added here too, or jobs will throw while accounts convert.
            Select Case schema
                Case MyobSchemaVersionEnum2.Version80, MyobSchemaVersionEnum2.Version104, _
                        MyobSchemaVersionEnum2.Version111, MyobSchemaVersionEnum2.Version135, _
                        MyobSchemaVersionEnum2.Version140
                    Dim wTable As New Cyvorix.Framework.MyobDb.WriteModel.MyobTable(schema, MyobTableEnum.Jobs)
                    Dim wRecord = wTable.NewRow
                    ' Exclusion keys for jobs are matched against the write table name with
                    ' "Import_" removed, the same way as for accounts.
                    Dim exclusions As List(Of String) = GetFieldExclusionsForTable(wTable.TableName.Replace("Import_", ""))
                    ' JobNumber is copied with no exclusion check. JobName follows the same
                    ' new-or-update rule as the account name.
                    wRecord.Item("JobNumber").Value = readrow.Item("JobNumber")
                    If recordType = RecordTypeEnum.NewRecord OrElse Not exclusions.Contains("JobName") Then
                        wRecord.Item("JobName").Value = readrow.Item("JobName")
                    End If
                    If Not exclusions.Contains("Manager") Then
                        wRecord.Item("Manager").Value = readrow.Item("Manager")
                    End If
                    If Not exclusions.Contains("JobDescription") Then
                        wRecord.Item("Description").Value = readrow.Item("JobDescription")
                    End If
                    If Not exclusions.Contains("ContactName") Then
                        wRecord.Item("Contact").Value = readrow.Item("ContactName")
                    End If
                    If Not exclusions.Contains("PercentCompleted") Then
                        ' PercentCompleted goes through CDbl, so a DBNull value throws
                        ' InvalidCastException and a numeric string is parsed under the current
                        ' culture.
                        wRecord.Item("PercentComplete").Value = CDbl(readrow.Item("PercentCompleted"))
                    End If
                    ' Each date is written only when it is non-empty. An empty start or finish
                    ' date leaves the write field as NewRow created it.
                    If Not exclusions.Contains("StartDate") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("StartDate")) Then
                        wRecord.Item("StartDate").Value = CDate(readrow.Item("StartDate"))
                    End If
                    If Not exclusions.Contains("FinishDate") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("FinishDate")) Then
                        wRecord.Item("FinishDate").Value = CDate(readrow.Item("FinishDate"))
                    End If
                    ' The parent job is stored as its JobNumber. ParentJobID is matched against
                    ' JobID in the cached Jobs table, the same source table the job rows
                    ' themselves come from.
                    If Not exclusions.Contains("ParentJobID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("ParentJobID")) Then
                        Dim jobRow = FetchRow("Jobs", New FieldValueDuple() {New FieldValueDuple("JobID", readrow.Item("ParentJobID"))})
                        wRecord.Item("SubJobOf").Value = jobRow.Item("JobNumber")
                    End If
                    ' Header and detail use MyobHeaderDetail, whereas accounts use
                    ' MyobBooleanNonZeroEnum. "Y" gives Header and any other value gives Detail.
                    If CStr(readrow.Item("IsHeader")) = "Y" Then
                        If Not exclusions.Contains("IsHeader") Then
                            wRecord.Item("Header").Value = MyobHeaderDetail.Header
                        End If
                    Else
                        If Not exclusions.Contains("IsHeader") Then
                            wRecord.Item("Header").Value = MyobHeaderDetail.Detail
                        End If
                    End If
                    ' The linked customer is written by name, taken from the Name column of the
                    ' cached Customers row whose CustomerID matches.
                    If Not exclusions.Contains("CustomerID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomerID")) Then
                        Dim custRow = FetchRow("Customers", New FieldValueDuple() {New FieldValueDuple("CustomerID", readrow.Item("CustomerID"))})
                        wRecord.Item("LinkedCustomer").Value = custRow.Item("Name")
                    End If
                    ' Job flags use MyobBooleanYesNoEnum rather than the MyobBooleanNonZeroEnum
                    ' used by accounts. Any value other than "Y" maps to No.
                    If CStr(readrow.Item("IsInactive")) = "Y" Then
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("InactiveJob").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("InactiveJob").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If
                    If CStr(readrow.Item("IsTrackingReimburseable")) = "Y" Then
                        If Not exclusions.Contains("IsTrackingReimburseable") Then
                            wRecord.Item("TrackReimburseables").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsTrackingReimburseable") Then
                            wRecord.Item("TrackReimburseables").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If
                    Return wRecord
                Case Else
                    Throw New ApplicationException(String.Format("Cannot convert row as the schema '{0}' is not supported.", schema.ToString))
            End Select
        End Function

        Private Function ConvertCustomers(ByVal readrow As DataRow, _
                                          ByVal schema As MyobSchemaVersionEnum2, _
                                          ByVal recordType As RecordTypeEnum) As MyobRecord
            Select Case schema
                Case MyobSchemaVersionEnum2.Version80, MyobSchemaVersionEnum2.Version104, _
                        MyobSchemaVersionEnum2.Version111, MyobSchemaVersionEnum2.Version135, _
                        MyobSchemaVersionEnum2.Version140
                    ' Customer cards share the schema list and exclusion lookup of the other
                    ' conversions. The lookup table name comes from the CustomerCards write table.
                    Dim wTable As New MyobTable(schema, MyobTableEnum.CustomerCards)
                    Dim wRecord As MyobRecord = wTable.NewRow
                    Dim exclusions As List(Of String) = GetFieldExclusionsForTable(wTable.TableName.Replace("Import_", ""))
                    Dim custrow1, custrow2, custrow3, addrow1, addrow2, addrow3, addrow4, addrow5 As DataRow

                    ' LastName is written to CoLastName for every card, individual or company.
                    ' Only FirstName depends on IsIndividual.
                    If recordType = RecordTypeEnum.NewRecord OrElse Not exclusions.Contains("LastName") Then
                        wRecord.Item("CoLastName").Value = readrow.Item("LastName")
                    End If
                    ' FirstName is written only for individuals. The exclusion key tested here is
                    ' "IsIndividual", whereas the supplier and employee conversions test
                    ' "FirstName".
                    If Not exclusions.Contains("IsIndividual") AndAlso CStr(readrow.Item("IsIndividual")) = "Y" Then
                        wRecord.Item("FirstName").Value = readrow.Item("FirstName")
                    End If
                    If Not exclusions.Contains("CardIdentification") Then
                        wRecord.Item("CardID").Value = readrow.Item("CardIdentification")
                    End If
                    ' When IsInactive is excluded, neither branch writes CardStatus. Otherwise "Y"
                    ' gives Yes and anything else gives No. AndAlso short-circuits, so CStr is not
                    ' evaluated when the column is excluded.
                    If Not exclusions.Contains("IsInactive") AndAlso CStr(readrow.Item("IsInactive")) = "Y" Then
                        wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.Yes
                    ElseIf Not exclusions.Contains("IsInactive") Then
                        wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.No
                    End If
                    ' IdentifierID is copied as is, without a lookup, and only when non-empty.
                    If Not exclusions.Contains("IdentifierID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("IdentifierID")) Then
                        wRecord.Item("Identifiers").Value = readrow.Item("IdentifierID")
                    End If
                    ' Each of the three custom-list IDs is resolved to its CustomListText through
                    ' the same cached CustomLists table. That table is loaded from the source at
                    ' most once, even when all three lists are set.
                    If Not exclusions.Contains("CustomList1ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList1ID")) Then
                        custrow1 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList1ID"))})
                        wRecord.Item("CustomList1").Value = custrow1.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList2ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList2ID")) Then
                        custrow2 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList2ID"))})
                        wRecord.Item("CustomList2").Value = custrow2.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList3ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList3ID")) Then
                        custrow3 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList3ID"))})
                        wRecord.Item("CustomList3").Value = custrow3.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("Picture") Then
                        wRecord.Item("Picture").Value = readrow.Item("Picture")
                    End If
                    If Not exclusions.Contains("Notes") Then
                        wRecord.Item("Notes").Value = readrow.Item("Notes")
                    End If
                    If Not exclusions.Contains("CustomField1") Then
                        wRecord.Item("CustomField1").Value = readrow.Item("CustomField1")
                    End If
                    If Not exclusions.Contains("CustomField2") Then
                        wRecord.Item("CustomField2").Value = readrow.Item("CustomField2")
                    End If
                    If Not exclusions.Contains("CustomField3") Then
                        wRecord.Item("CustomField3").Value = readrow.Item("CustomField3")
                    End If
                    If Not exclusions.Contains("CreditLimit") Then
                        wRecord.Item("CreditLimit").Value = readrow.Item("CreditLimit")
                    End If
                    If Not exclusions.Contains("TaxIDNumber") Then
                        wRecord.Item("TaxIDNumber").Value = readrow.Item("TaxIDNumber")
                    End If
                    If Not exclusions.Contains("VolumeDiscount") Then
                        wRecord.Item("VolumeDiscount").Value = readrow.Item("VolumeDiscount")
                    End If
                    If Not exclusions.Contains("SaleLayoutID") Then
                        wRecord.Item("SaleLayout").Value = readrow.Item("SaleLayoutID")
                    End If
                    If Not exclusions.Contains("PaymentNotes") Then
                        wRecord.Item("PaymentNotes").Value = readrow.Item("PaymentNotes")
                    End If
                    If Not exclusions.Contains("PaymentNameOnCard") Then
                        wRecord.Item("NameOnCard").Value = readrow.Item("PaymentNameOnCard")
                    End If
                    If Not exclusions.Contains("PaymentCardNumber") Then
                        wRecord.Item("CardNumber").Value = readrow.Item("PaymentCardNumber")
                    End If
                    If Not exclusions.Contains("PaymentExpirationDate") Then
                        wRecord.Item("ExpiryDate").Value = readrow.Item("PaymentExpirationDate")
                    End If
                    ' "N/A" in PaymentBSB is treated as no value and leaves BSB unset. CStr on a
                    ' DBNull value throws, because there is no emptiness check before it.
                    If Not exclusions.Contains("PaymentBSB") AndAlso CStr(readrow.Item("PaymentBSB")) <> "N/A" Then
                        wRecord.Item("BSB").Value = readrow.Item("PaymentBSB")
                    End If
                    ' The payment account number is written as an Integer through CInt, and only
                    ' when it is non-empty and not "N/A". A value such as "3000000000", which is
                    ' above Integer.MaxValue, raises OverflowException. Non-numeric text raises
                    ' InvalidCastException.
                    If Not exclusions.Contains("PaymentBankAccountNumber") AndAlso _
                       Not LookupMappings.IsEmptyField(readrow.Item("PaymentBankAccountNumber")) AndAlso _
                       CStr(readrow.Item("PaymentBankAccountNumber")) <> "N/A" Then
                        wRecord.Item("AccountNumber").Value = CInt(readrow.Item("PaymentBankAccountNumber"))
                    End If
                    If Not exclusions.Contains("PaymentBankAccountName") AndAlso CStr(readrow.Item("PaymentBankAccountName")) <> "N/A" Then
                        wRecord.Item("AccountName").Value = readrow.Item("PaymentBankAccountName")
                    End If
                    ' Spaces are stripped from the ABN, so "12 345 678" is written as "12345678".
                    ' A DBNull ABN throws at CStr.
                    If Not exclusions.Contains("ABN") Then
                        wRecord.Item("ABN").Value = CStr(readrow.Item("ABN")).Replace(" ", String.Empty)
                    End If
                    If Not exclusions.Contains("ABNBranch") Then
                        wRecord.Item("ABNBranch").Value = readrow.Item("ABNBranch")
                    End If
                    If Not exclusions.Contains("PrintedForm") Then
                        wRecord.Item("PrintedForm").Value = readrow.Item("PrintedForm")
                    End If
                    If Not exclusions.Contains("ReceiptMemo") Then
                        wRecord.Item("ReceiptMemo").Value = readrow.Item("ReceiptMemo")
                    End If

                    ' The delivery letter is translated by ConvertDeliveryStatus. That method
                    ' throws for any value other than P, E, B or A, including an empty string, and
                    ' the exception ends the whole conversion.
                    If Not exclusions.Contains("InvoiceDeliveryID") Then
                        wRecord.Item("InvoiceDelivery").Value = ConvertDeliveryStatus(CStr(readrow.Item("InvoiceDeliveryID")))
                    End If

                    ' Applies the same Y-or-other rule as the other flags, using
                    ' MyobBooleanYesNoEnum. The source column is read before the exclusion test.
                    If CStr(readrow.Item("UseCustomerTaxCode")) = "Y" Then
                        If Not exclusions.Contains("UseCustomerTaxCode") Then
                            wRecord.Item("UseCustomersTaxCode").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("UseCustomerTaxCode") Then
                            wRecord.Item("UseCustomersTaxCode").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If

                    ' One Terms lookup fills three write fields. PaymentIsDue is translated from
                    ' TermsOfPaymentID, which throws for an unknown code. DiscountDays and
                    ' BalanceDueDays go through CInt.
                    If Not exclusions.Contains("TermsID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("TermsID")) Then
                        Dim tRow = FetchRow("Terms", New FieldValueDuple() {New FieldValueDuple("TermsID", readrow.Item("TermsID"))})
                        wRecord.Item("PaymentIsDue").Value = ConvertPaymentIsDue(CStr(tRow.Item("TermsOfPaymentID")))
                        wRecord.Item("DiscountDays").Value = CInt(tRow.Item("DiscountDays"))
                        wRecord.Item("BalanceDueDays").Value = CInt(tRow.Item("BalanceDueDays"))
                    End If
                    If Not exclusions.Contains("TaxCodeID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("TaxCodeID")) Then
                        Dim tcRow = FetchRow("TaxCodes", New FieldValueDuple() {New FieldValueDuple("TaxCodeID", readrow.Item("TaxCodeID"))})
                        wRecord.Item("TaxCode").Value = tcRow.Item("TaxCode")
                    End If
                    If Not exclusions.Contains("MethodOfPaymentID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("MethodOfPaymentID")) Then
                        Dim paymethodRow = FetchRow("PaymentMethods", New FieldValueDuple() {New FieldValueDuple("PaymentMethodID", readrow.Item("MethodOfPaymentID"))})
                        wRecord.Item("PaymentMethod").Value = paymethodRow.Item("PaymentMethod")
                    End If
                    ' The income account is stored as an account number, not an ID. AccountID is
                    ' matched in the cached Accounts table, and that row's AccountNumber is
                    ' converted with AccountCodeToInteger, as the account conversion does.
                    If Not exclusions.Contains("IncomeAccountID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("IncomeAccountID")) Then
                        Dim otherRow = FetchRow("Accounts", New FieldValueDuple() {New FieldValueDuple("AccountID", readrow.Item("IncomeAccountID"))})
                        wRecord.Item("IncomeAccount").Value = MyobConnectionBase.AccountCodeToInteger(CStr(otherRow.Item("AccountNumber")))
                    End If
                    ' A single row from the cached Employees table supplies both the salesperson's
                    ' Name and their CardIdentification.
                    If Not exclusions.Contains("SalesPersonID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("SalesPersonID")) Then
                        Dim spRow = FetchRow("Employees", New FieldValueDuple() {New FieldValueDuple("EmployeeID", readrow.Item("SalesPersonID"))})
                        wRecord.Item("Salesperson").Value = spRow.Item("Name")
                        wRecord.Item("SalespersonCardID").Value = spRow.Item("CardIdentification")
                    End If
                    If Not exclusions.Contains("SaleCommentID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("SaleCommentID")) Then
                        Dim scRow = FetchRow("Comments", New FieldValueDuple() {New FieldValueDuple("CommentID", readrow.Item("SaleCommentID"))})
                        wRecord.Item("SaleComment").Value = scRow.Item("Comment")
                    End If
                    If Not exclusions.Contains("ShippingMethodID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("ShippingMethodID")) Then
                        Dim smRow = FetchRow("ShippingMethods", New FieldValueDuple() {New FieldValueDuple("ShippingMethodID", readrow.Item("ShippingMethodID"))})
                        wRecord.Item("ShippingMethod").Value = smRow.Item("ShippingMethod")
                    End If
                    If Not exclusions.Contains("FreightTaxCodeID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("FreightTaxCodeID")) Then
                        Dim ftcRow = FetchRow("TaxCodes", New FieldValueDuple() {New FieldValueDuple("TaxCodeID", readrow.Item("FreightTaxCodeID"))})
                        wRecord.Item("FreightTaxCode").Value = ftcRow.Item("TaxCode")
                    End If

                    ' Fetches the five address locations, each by matching both CardRecordID and
                    ' Location. The literal Location values are boxed Integers and FetchRow
                    ' compares with Object.Equals. The source Location column must therefore come
                    ' back as Int32 for a match; a column of another numeric type never matches.
                    addrow1 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 1)})
                    addrow2 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 2)})
                    addrow3 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 3)})
                    addrow4 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 4)})
                    addrow5 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 5)})

                    ' A location with no address row is skipped and its fields stay unset.
                    ' Customers pass True, so each address's contact name is copied as well.
                    If Not IsNothing(addrow1) Then
                        SetAddresses(wRecord, addrow1, 1, True)
                    End If
                    If Not IsNothing(addrow2) Then
                        SetAddresses(wRecord, addrow2, 2, True)
                    End If
                    If Not IsNothing(addrow3) Then
                        SetAddresses(wRecord, addrow3, 3, True)
                    End If
                    If Not IsNothing(addrow4) Then
                        SetAddresses(wRecord, addrow4, 4, True)
                    End If
                    If Not IsNothing(addrow5) Then
                        SetAddresses(wRecord, addrow5, 5, True)
                    End If

                    Return wRecord
                Case Else
                    Throw New ApplicationException(String.Format("Cannot convert row as the schema '{0}' is not supported.", schema.ToString))
            End Select
        End Function

        Private Function ConvertSuppliers(ByVal readrow As DataRow, _
                                          ByVal schema As MyobSchemaVersionEnum2, _
                                          ByVal recordType As RecordTypeEnum) As MyobRecord
            Select Case schema
                Case MyobSchemaVersionEnum2.Version80, MyobSchemaVersionEnum2.Version104, _
                     MyobSchemaVersionEnum2.Version111, MyobSchemaVersionEnum2.Version135, _
                     MyobSchemaVersionEnum2.Version140
                    ' Supplier cards follow the customer conversion, with purchase-side fields in
                    ' place of sales ones: PurchaseLayout, PurchaseDelivery, ExpenseAccount and
                    ' PurchaseComment. There is no salesperson or receipt memo.
                    Dim wTable As New MyobTable(schema, MyobTableEnum.SupplierCards)
                    Dim wRecord As MyobRecord = wTable.NewRow
                    Dim exclusions As List(Of String) = GetFieldExclusionsForTable(wTable.TableName.Replace("Import_", ""))
                    Dim splrrow1, splrrow2, splrrow3, addrow1, addrow2, addrow3, addrow4, addrow5 As DataRow

                    ' The name column follows the same new-or-update rule as the other card
                    ' conversions.
                    If recordType = RecordTypeEnum.NewRecord OrElse Not exclusions.Contains("LastName") Then
                        wRecord.Item("CoLastName").Value = readrow.Item("LastName")
                    End If
                    ' IsIndividual is read through CStr before any exclusion test, so a DBNull
                    ' here throws even when FirstName is excluded.
                    If CStr(readrow.Item("IsIndividual")) = "Y" Then
                        If Not exclusions.Contains("FirstName") Then
                            wRecord.Item("FirstName").Value = readrow.Item("FirstName")
                        End If
                    End If
                    If Not exclusions.Contains("CardIdentification") Then
                        wRecord.Item("CardID").Value = readrow.Item("CardIdentification")
                    End If
                    ' When IsInactive is excluded, CardStatus stays unset. Otherwise "Y" gives Yes
                    ' and any other value gives No.
                    If CStr(readrow.Item("IsInactive")) = "Y" Then
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If
                    If Not exclusions.Contains("Picture") Then
                        wRecord.Item("Picture").Value = readrow.Item("Picture")
                    End If
                    If Not exclusions.Contains("Notes") Then
                        wRecord.Item("Notes").Value = readrow.Item("Notes")
                    End If
                    If Not exclusions.Contains("IdentifierID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("IdentifierID")) Then
                        wRecord.Item("Identifiers").Value = readrow.Item("IdentifierID")
                    End If
                    ' The three custom lists resolve through the cached CustomLists table, exactly
                    ' as for customers.
                    If Not exclusions.Contains("CustomList1ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList1ID")) Then
                        splrrow1 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList1ID"))})
                        wRecord.Item("CustomList1").Value = splrrow1.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList2ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList2ID")) Then
                        splrrow2 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList2ID"))})
                        wRecord.Item("CustomList2").Value = splrrow2.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList3ID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("CustomList3ID")) Then
                        splrrow3 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readrow.Item("CustomList3ID"))})
                        wRecord.Item("CustomList3").Value = splrrow3.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomField1") Then
                        wRecord.Item("CustomField1").Value = readrow.Item("CustomField1")
                    End If
                    If Not exclusions.Contains("CustomField2") Then
                        wRecord.Item("CustomField2").Value = readrow.Item("CustomField2")
                    End If
                    If Not exclusions.Contains("CustomField3") Then
                        wRecord.Item("CustomField3").Value = readrow.Item("CustomField3")
                    End If
                    If Not exclusions.Contains("CreditLimit") Then
                        wRecord.Item("CreditLimit").Value = readrow.Item("CreditLimit")
                    End If
                    If Not exclusions.Contains("TaxIDNumber") Then
                        wRecord.Item("TaxIDNumber").Value = readrow.Item("TaxIDNumber")
                    End If
                    If Not exclusions.Contains("PaymentNotes") Then
                        wRecord.Item("PaymentNotes").Value = readrow.Item("PaymentNotes")
                    End If
                    ' Spaces are stripped from the ABN as for customers. A DBNull value throws at
                    ' CStr.
                    If Not exclusions.Contains("ABN") Then
                        wRecord.Item("ABN").Value = CStr(readrow.Item("ABN")).Replace(" ", String.Empty)
                    End If
                    If Not exclusions.Contains("ABNBranch") Then
                        wRecord.Item("ABNBranch").Value = readrow.Item("ABNBranch")
                    End If
                    If Not exclusions.Contains("VolumeDiscount") Then
                        wRecord.Item("VolumeDiscount").Value = readrow.Item("VolumeDiscount")
                    End If
                    If Not exclusions.Contains("PaymentMemo") Then
                        wRecord.Item("PaymentMemo").Value = readrow.Item("PaymentMemo")
                    End If
                    If Not exclusions.Contains("PurchaseLayoutID") Then
                        wRecord.Item("PurchaseLayout").Value = readrow.Item("PurchaseLayoutID")
                    End If
                    ' The same InvoiceDeliveryID source column feeds PurchaseDelivery here,
                    ' through ConvertDeliveryStatus, so an unknown letter throws in the same way.
                    If Not exclusions.Contains("InvoiceDeliveryID") Then
                        wRecord.Item("PurchaseDelivery").Value = ConvertDeliveryStatus(CStr(readrow.Item("InvoiceDeliveryID")))
                    End If
                    If Not exclusions.Contains("PrintedForm") Then
                        wRecord.Item("PrintedForm").Value = readrow.Item("PrintedForm")
                    End If
                    ' The terms lookup is identical to the customer one: three fields from one
                    ' Terms row, with the same exceptions for unknown codes and non-numeric day
                    ' counts.
                    If Not exclusions.Contains("TermsID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("TermsID")) Then
                        Dim tRow = FetchRow("Terms", New FieldValueDuple() {New FieldValueDuple("TermsID", readrow.Item("TermsID"))})
                        wRecord.Item("PaymentIsDue").Value = ConvertPaymentIsDue(CStr(tRow.Item("TermsOfPaymentID")))
                        wRecord.Item("DiscountDays").Value = CInt(tRow.Item("DiscountDays"))
                        wRecord.Item("BalanceDueDays").Value = CInt(tRow.Item("BalanceDueDays"))
                    End If
                    If Not exclusions.Contains("TaxCodeID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("TaxCodeID")) Then
                        Dim taxcoderow = FetchRow("TaxCodes", New FieldValueDuple() {New FieldValueDuple("TaxCodeID", readrow.Item("TaxCodeID"))})
                        wRecord.Item("TaxCode").Value = taxcoderow.Item("TaxCode")
                    End If
                    If Not exclusions.Contains("MethodOfPaymentID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("MethodOfPaymentID")) Then
                        Dim paymethodRow = FetchRow("PaymentMethods", New FieldValueDuple() {New FieldValueDuple("PaymentMethodID", readrow.Item("MethodOfPaymentID"))})
                        wRecord.Item("PaymentMethod").Value = paymethodRow.Item("PaymentMethod")
                    End If
                    ' The expense account is stored by account number: ExpenseAccountID is matched
                    ' against AccountID in the cached Accounts table and converted with
                    ' AccountCodeToInteger.
                    If Not exclusions.Contains("ExpenseAccountID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("ExpenseAccountID")) Then
                        Dim otherRow = FetchRow("Accounts", New FieldValueDuple() {New FieldValueDuple("AccountID", readrow.Item("ExpenseAccountID"))})
                        wRecord.Item("ExpenseAccount").Value = MyobConnectionBase.AccountCodeToInteger(CStr(otherRow.Item("AccountNumber")))
                    End If
                    If Not exclusions.Contains("PurchaseCommentID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("PurchaseCommentID")) Then
                        Dim commentRow = FetchRow("Comments", New FieldValueDuple() {New FieldValueDuple("CommentID", readrow.Item("PurchaseCommentID"))})
                        wRecord.Item("PurchaseComment").Value = commentRow.Item("Comment")
                    End If
                    If Not exclusions.Contains("ShippingMethodID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("ShippingMethodID")) Then
                        Dim keyRow = FetchRow("ShippingMethods", New FieldValueDuple() {New FieldValueDuple("ShippingMethodID", readrow.Item("ShippingMethodID"))})
                        wRecord.Item("ShippingMethod").Value = keyRow.Item("ShippingMethod")
                    End If
                    If Not exclusions.Contains("FreightTaxCodeID") AndAlso Not LookupMappings.IsEmptyField(readrow.Item("FreightTaxCodeID")) Then
                        Dim keyRow = FetchRow("TaxCodes", New FieldValueDuple() {New FieldValueDuple("TaxCodeID", readrow.Item("FreightTaxCodeID"))})
                        wRecord.Item("FreightTaxCode").Value = keyRow.Item("TaxCode")
                    End If
                    ' UseSupplierTaxCode follows the Y-or-other rule and writes
                    ' UseSuppliersTaxCode. The source column is read before the exclusion test.
                    If CStr(readrow.Item("UseSupplierTaxCode")) = "Y" Then
                        If Not exclusions.Contains("UseSupplierTaxCode") Then
                            wRecord.Item("UseSuppliersTaxCode").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("UseSupplierTaxCode") Then
                            wRecord.Item("UseSuppliersTaxCode").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If

                    ' Address locations 1 to 5 are matched on CardRecordID and an Integer
                    ' Location, with the same type rule as for customers.
                    addrow1 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 1)})
                    addrow2 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 2)})
                    addrow3 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 3)})
                    addrow4 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 4)})
                    addrow5 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readrow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 5)})

                    ' Suppliers pass True, so each address's contact name is copied.
                    If Not IsNothing(addrow1) Then
                        SetAddresses(wRecord, addrow1, 1, True)
                    End If
                    If Not IsNothing(addrow2) Then
                        SetAddresses(wRecord, addrow2, 2, True)
                    End If
                    If Not IsNothing(addrow3) Then
                        SetAddresses(wRecord, addrow3, 3, True)
                    End If
                    If Not IsNothing(addrow4) Then
                        SetAddresses(wRecord, addrow4, 4, True)
                    End If
                    If Not IsNothing(addrow5) Then
                        SetAddresses(wRecord, addrow5, 5, True)
                    End If
                    Return wRecord
                Case Else
                    Throw New ApplicationException(String.Format("Cannot convert row as the schema '{0}' is not supported.", schema.ToString))
            End Select
        End Function

        Private Function ConvertEmployees(ByVal readRow As DataRow, _
                                          ByVal schema As MyobSchemaVersionEnum2, _
                                          ByVal recordType As RecordTypeEnum) As MyobRecord
            Select Case schema
                Case MyobSchemaVersionEnum2.Version80, MyobSchemaVersionEnum2.Version104, _
                        MyobSchemaVersionEnum2.Version111, MyobSchemaVersionEnum2.Version135, _
                        MyobSchemaVersionEnum2.Version140
                    ' Employee cards share the card fields with customers and suppliers and add
                    ' employment, termination and up to three bank-account blocks.
                    Dim wTable As New MyobTable(schema, MyobTableEnum.EmployeeCards)
                    Dim wRecord As MyobRecord = wTable.NewRow
                    Dim exclusions As List(Of String) = GetFieldExclusionsForTable(wTable.TableName.Replace("Import_", ""))
                    Dim addrow1, addrow2, addrow3, addrow4, addrow5 As DataRow
                    Dim custrow1, custrow2, custrow3 As DataRow
                    Dim eclass As DataRow
                    Dim paytype As String

                    If recordType = RecordTypeEnum.NewRecord OrElse Not exclusions.Contains("LastName") Then
                        wRecord.Item("CoLastName").Value = readRow.Item("LastName")
                    End If
                    ' FirstName is written only for individuals, and here FirstName itself is the
                    ' exclusion key. Because of AndAlso, IsIndividual is not read when FirstName
                    ' is excluded.
                    If Not exclusions.Contains("FirstName") AndAlso CStr(readRow.Item("IsIndividual")) = "Y" Then
                        wRecord.Item("FirstName").Value = readRow.Item("FirstName")
                    End If
                    If Not exclusions.Contains("CardIdentification") Then
                        wRecord.Item("CardID").Value = readRow.Item("CardIdentification")
                    End If
                    If Not exclusions.Contains("Picture") Then
                        wRecord.Item("Picture").Value = readRow.Item("Picture")
                    End If
                    If Not exclusions.Contains("Notes") Then
                        wRecord.Item("Notes").Value = readRow.Item("Notes")
                    End If
                    If Not exclusions.Contains("CustomField1") Then
                        wRecord.Item("CustomField1").Value = readRow.Item("CustomField1")
                    End If
                    If Not exclusions.Contains("CustomField2") Then
                        wRecord.Item("CustomField2").Value = readRow.Item("CustomField2")
                    End If
                    If Not exclusions.Contains("CustomField3") Then
                        wRecord.Item("CustomField3").Value = readRow.Item("CustomField3")
                    End If
                    If Not exclusions.Contains("StatementText") Then
                        wRecord.Item("StatementText").Value = readRow.Item("StatementText")
                    End If
                    ' The source column NumberBankAccounts is written to NumberOfBankAccounts
                    ' unchanged. It is not checked against how many bank blocks below actually
                    ' receive values.
                    If Not exclusions.Contains("NumberBankAccounts") Then
                        wRecord.Item("NumberOfBankAccounts").Value = readRow.Item("NumberBankAccounts")
                    End If

                    If CStr(readRow.Item("IsInactive")) = "Y" Then
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.Yes
                        End If
                    Else
                        If Not exclusions.Contains("IsInactive") Then
                            wRecord.Item("CardStatus").Value = MyobBooleanYesNoEnum.No
                        End If
                    End If
                    ' The emptiness test runs before the exclusion test, so IdentifierID is read
                    ' even when excluded. It is copied without a lookup.
                    If Not LookupMappings.IsEmptyField(readRow.Item("IdentifierID")) Then
                        If Not exclusions.Contains("IdentifierID") Then
                            wRecord.Item("Identifiers").Value = readRow.Item("IdentifierID")
                        End If
                    End If
                    If Not exclusions.Contains("CustomList1ID") AndAlso Not LookupMappings.IsEmptyField(readRow.Item("CustomList1ID")) Then
                        custrow1 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readRow.Item("CustomList1ID"))})
                        wRecord.Item("CustomList1").Value = custrow1.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList2ID") AndAlso Not LookupMappings.IsEmptyField(readRow.Item("CustomList2ID")) Then
                        custrow2 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readRow.Item("CustomList2ID"))})
                        wRecord.Item("CustomList2").Value = custrow2.Item("CustomListText")
                    End If
                    If Not exclusions.Contains("CustomList3ID") AndAlso Not LookupMappings.IsEmptyField(readRow.Item("CustomList3ID")) Then
                        custrow3 = FetchRow("CustomLists", New FieldValueDuple() {New FieldValueDuple("CustomListID", readRow.Item("CustomList3ID"))})
                        wRecord.Item("CustomList3").Value = custrow3.Item("CustomListText")
                    End If

                    ' The employment classification is written by name: EmploymentClassificationID
                    ' is matched in the cached EmploymentClassifications table and that row's
                    ' EmploymentClassificationName is copied.
                    If Not exclusions.Contains("EmploymentClassificationID") AndAlso Not LookupMappings.IsEmptyField(readRow.Item("EmploymentClassificationID")) Then
                        eclass = FetchRow("EmploymentClassifications", New FieldValueDuple() _
                            {New FieldValueDuple("EmploymentClassificationID", readRow.Item("EmploymentClassificationID"))})
                        wRecord.Item("EmploymentClassification").Value = eclass.Item("EmploymentClassificationName")
                    End If
                    ' The category, status and termination columns are copied as raw source values
                    ' with no translation, unlike the classification above.
                    If Not exclusions.Contains("EmploymentCategoryID") Then
                        wRecord.Item("EmploymentCategoryID").Value = readRow.Item("EmploymentCategoryID")
                    End If
                    If Not exclusions.Contains("EmploymentStatusID") Then
                        wRecord.Item("EmploymentStatusID").Value = readRow.Item("EmploymentStatusID")
                    End If
                    If Not exclusions.Contains("TerminationMethodID") Then
                        wRecord.Item("MethodOfTermination").Value = readRow.Item("TerminationMethodID")
                    End If
                    If Not exclusions.Contains("TerminatedBy") Then
                        wRecord.Item("TerminatedBy").Value = readRow.Item("TerminatedBy")
                    End If
                    If Not exclusions.Contains("TerminationReason") Then
                        wRecord.Item("TerminationReason").Value = readRow.Item("TerminationReason")
                    End If

                    ' In each of the three bank blocks, BSB, account number and account name are
                    ' written only when non-empty and not "N/A". The exclusion check comes after
                    ' those tests. Account numbers go through CInt, so a value such as
                    ' "3000000000" raises OverflowException.
                    If Not LookupMappings.IsEmptyField(readRow.Item("BSBCode")) AndAlso CStr(readRow.Item("BSBCode")) <> "N/A" Then
                        If Not exclusions.Contains("BSBCode") Then
                            wRecord.Item("Bank1BSB").Value = readRow.Item("BSBCode")
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountNumber")) AndAlso CStr(readRow.Item("BankAccountNumber")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountNumber") Then
                            wRecord.Item("Bank1AccountNumber").Value = CInt(readRow.Item("BankAccountNumber"))
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountName")) AndAlso CStr(readRow.Item("BankAccountName")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountName") Then
                            wRecord.Item("Bank1AccountName").Value = readRow.Item("BankAccountName")
                        End If
                    End If
                    If Not exclusions.Contains("Bank1Value") Then
                        ' A DBNull bank value becomes a boxed Decimal zero, and any other value is
                        ' converted to Double. The write field therefore receives either a Decimal
                        ' or a Double depending on the source.
                        wRecord.Item("Bank1BankValue").Value = If(IsDBNull(readRow.Item("Bank1Value")), CObj(Decimal.Zero), CDbl(readRow.Item("Bank1Value")))
                    End If
                    If Not exclusions.Contains("Bank1ValueTypeID") Then
                        ' The value-type ID is copied raw, DBNull included, whenever it is not
                        ' excluded.
                        wRecord.Item("Bank1BankValueType").Value = readRow.Item("Bank1ValueTypeID")
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BSBCode2")) AndAlso CStr(readRow.Item("BSBCode2")) <> "N/A" Then
                        If Not exclusions.Contains("BSBCode2") Then
                            wRecord.Item("Bank2BSB").Value = readRow.Item("BSBCode2")
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountNumber2")) AndAlso CStr(readRow.Item("BankAccountNumber2")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountNumber2") Then
                            wRecord.Item("Bank2AccountNumber").Value = CInt(readRow.Item("BankAccountNumber2"))
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountName2")) AndAlso CStr(readRow.Item("BankAccountName2")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountName2") Then
                            wRecord.Item("Bank2AccountName").Value = readRow.Item("BankAccountName2")
                        End If
                    End If
                    ' Same rule as the first bank value: DBNull gives a Decimal zero, and anything
                    ' else becomes a Double.
                    If Not exclusions.Contains("Bank2Value") Then
                        wRecord.Item("Bank2BankValue").Value = If(IsDBNull(readRow.Item("Bank2Value")), CObj(Decimal.Zero), CDbl(readRow.Item("Bank2Value")))
                    End If
                    If Not exclusions.Contains("Bank2ValueTypeID") Then
                        wRecord.Item("Bank2BankValueType").Value = readRow.Item("Bank2ValueTypeID")
                    End If
                    ' The third bank block has BSB, number and name only. No Bank3 value or value
                    ' type is written.
                    If Not LookupMappings.IsEmptyField(readRow.Item("BSBCode3")) AndAlso CStr(readRow.Item("BSBCode3")) <> "N/A" Then
                        If Not exclusions.Contains("BSBCode3") Then
                            wRecord.Item("Bank3BSB").Value = readRow.Item("BSBCode3")
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountNumber3")) AndAlso CStr(readRow.Item("BankAccountNumber3")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountNumber3") Then
                            wRecord.Item("Bank3AccountNumber").Value = CInt(readRow.Item("BankAccountNumber3"))
                        End If
                    End If
                    If Not LookupMappings.IsEmptyField(readRow.Item("BankAccountName3")) AndAlso CStr(readRow.Item("BankAccountName3")) <> "N/A" Then
                        If Not exclusions.Contains("BankAccountName3") Then
                            wRecord.Item("Bank3AccountName").Value = readRow.Item("BankAccountName3")
                        End If
                    End If
                    ' EmploymentBasisID "I" is written as the string "0" and "L" as "1". Any other
                    ' ID, including an empty string, leaves EmploymentBasis unset and does not
                    ' throw. CStr on DBNull still throws.
                    If CStr(readRow.Item("EmploymentBasisID")) = "I" Then
                        If Not exclusions.Contains("EmploymentBasisID") Then
                            wRecord.Item("EmploymentBasis").Value = "0"
                        End If
                    ElseIf CStr(readRow.Item("EmploymentBasisID")) = "L" Then
                        If Not exclusions.Contains("EmploymentBasisID") Then
                            wRecord.Item("EmploymentBasis").Value = "1"
                        End If
                    End If
                    ' PaymentTypeID letters map to integers: "C" gives 1, "Q" gives 2, "E" gives
                    ' 3. Any other letter leaves PaymentMethod unset. The column is read only when
                    ' PaymentTypeID is not excluded.
                    If Not exclusions.Contains("PaymentTypeID") Then
                        paytype = CStr(readRow.Item("PaymentTypeID"))
                        If paytype = "C" Then
                            wRecord.Item("PaymentMethod").Value = 1
                        ElseIf paytype = "Q" Then
                            wRecord.Item("PaymentMethod").Value = 2
                        ElseIf paytype = "E" Then
                            wRecord.Item("PaymentMethod").Value = 3
                        End If
                    End If

                    ' The employee's five address locations are fetched exactly as for customers
                    ' and suppliers, by CardRecordID plus an Integer Location.
                    addrow1 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readRow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 1)})
                    addrow2 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readRow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 2)})
                    addrow3 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readRow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 3)})
                    addrow4 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readRow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 4)})
                    addrow5 = FetchRow("Address", New FieldValueDuple() _
                        {New FieldValueDuple("CardRecordID", readRow.Item("CardRecordID")), _
                         New FieldValueDuple("Location", 5)})

                    ' Employees pass False, so no address ContactName field is written for them.
                    If Not IsNothing(addrow1) Then
                        SetAddresses(wRecord, addrow1, 1, False)
                    End If
                    If Not IsNothing(addrow2) Then
                        SetAddresses(wRecord, addrow2, 2, False)
                    End If
                    If Not IsNothing(addrow3) Then
                        SetAddresses(wRecord, addrow3, 3, False)
                    End If
                    If Not IsNothing(addrow4) Then
                        SetAddresses(wRecord, addrow4, 4, False)
                    End If
                    If Not IsNothing(addrow5) Then
                        SetAddresses(wRecord, addrow5, 5, False)
                    End If

                    Return wRecord
                Case Else
                    Throw New ApplicationException(String.Format("Cannot convert row as the schema '{0}' is not supported.", schema.ToString))
            End Select
        End Function

#End Region

        ''' <summary>
        ''' Copies one source Address row into one numbered address block of the record. Write
        ''' columns are named "Address", then the number, then a suffix, so addressNumber 3 writes
        ''' Address3City, Address3Email and so on. The source and write names match apart from
        ''' StreetLineN to AddressLineN and WWW to Website. Exclusions are not applied to address
        ''' fields.
        ''' </summary>
        Private Sub SetAddresses(ByRef targetRecord As MyobRecord, _
                                 ByVal addressRow As DataRow, _
                                 ByVal addressNumber As Integer, _
                                 ByVal assignContactName As Boolean)
            ' Checks run before any write. A null record or row, or a number outside 1 to 5,
            ' leaves the record untouched.
            If IsNothing(targetRecord) Then
                Throw New ArgumentNullException("targetRecord parameter is null.")
            End If
            If IsNothing(addressRow) Then
                Throw New ArgumentNullException("addressRow parameter is null.")
            End If
            ' Valid numbers are 1 to 5 inclusive, matching the five Location values the card
            ' conversions fetch. For example, 0 or 6 throws ArgumentException.
            If addressNumber > 5 OrElse addressNumber < 1 Then
                Throw New ArgumentException("Address cannot be greater than 5 or less that one. " & _
                                            "Was: '" & addressNumber.ToString & "'.")
            End If
            Dim addressPrefix As String
            addressPrefix = "Address" & addressNumber.ToString

            targetRecord.Item(addressPrefix & "AddressLine1").Value = addressRow.Item("StreetLine1")
            targetRecord.Item(addressPrefix & "AddressLine2").Value = addressRow.Item("StreetLine2")
            targetRecord.Item(addressPrefix & "AddressLine3").Value = addressRow.Item("StreetLine3")
            targetRecord.Item(addressPrefix & "AddressLine4").Value = addressRow.Item("StreetLine4")
            targetRecord.Item(addressPrefix & "City").Value = addressRow.Item("City")
            targetRecord.Item(addressPrefix & "PostCode").Value = addressRow.Item("PostCode")
            targetRecord.Item(addressPrefix & "State").Value = addressRow.Item("State")
            targetRecord.Item(addressPrefix & "Country").Value = addressRow.Item("Country")
            targetRecord.Item(addressPrefix & "Phone1").Value = addressRow.Item("Phone1")
            targetRecord.Item(addressPrefix & "Phone2").Value = addressRow.Item("Phone2")
            targetRecord.Item(addressPrefix & "Phone3").Value = addressRow.Item("Phone3")
            targetRecord.Item(addressPrefix & "Fax").Value = addressRow.Item("Fax")
            targetRecord.Item(addressPrefix & "Email").Value = addressRow.Item("Email")
            targetRecord.Item(addressPrefix & "Website").Value = addressRow.Item("WWW")
            targetRecord.Item(addressPrefix & "Salutation").Value = addressRow.Item("Salutation")
            ' Only the contact name is optional. Customers and suppliers pass True; employees pass
            ' False.
            If assignContactName Then
                targetRecord.Item(addressPrefix & "ContactName").Value = addressRow.Item("ContactName")
            End If
        End Sub

        ''' <summary>
        ''' Converts the MYOB ID String for Delivery status to the equivalent enum value.
        ''' </summary>
        Private Function ConvertDeliveryStatus(ByVal statusID As String) As MyobDeliveryStatus
            ' Matches exactly one upper-case letter. "p" or "P " falls to Case Else and throws
            ' ArgumentException, which propagates out of the calling ConvertNNNN method.
            Select Case statusID
                Case "P"
                    Return MyobDeliveryStatus.ToBePrinted
                Case "E"
                    Return MyobDeliveryStatus.ToBeEmailed
                Case "B"
                    Return MyobDeliveryStatus.ToBePrintedAndEmailed
                Case "A"
                    Return MyobDeliveryStatus.PrintedOrEmailed
                Case Else
                    Throw New ArgumentException(String.Format("Could not convert statusID '{0}' into " & _
                                                              "Common.MyobDeliveryStatus.", statusID))
            End Select
        End Function

        ''' <summary>
        ''' Translates the six terms-of-payment codes by exact, case-sensitive match. Any other
        ''' code, including an empty string, throws ArgumentException, which ends the conversion of
        ''' the current row.
        ''' </summary>
        Private Function ConvertPaymentIsDue(ByVal termsOfPaymentID As String) As MyobPaymentIsDue
            Select Case termsOfPaymentID
                Case "DMAE"
                    Return MyobPaymentIsDue.DayOfMonthAfterEndOfMnoth
                Case "COD"
                    Return MyobPaymentIsDue.COD
                Case "PPD"
                    Return MyobPaymentIsDue.Prepaid
                Case "GND"
                    Return MyobPaymentIsDue.InNumberOfDays
                Case "DOM"
                    Return MyobPaymentIsDue.OnDayOfMonth
                Case "NDAE"
                    Return MyobPaymentIsDue.NumberOfDaysAfterEndOfMonth
                Case Else
                    Throw New ArgumentException(String.Format("Could not convert termsOfPaymentID '{0}' into " & _
                                                              "Common.MyobPaymentIsDue.", termsOfPaymentID))
            End Select
        End Function

        ''' <summary>
        ''' Scans the whole cached table in order and returns the first row where every supplied
        ''' field matches, or Nothing when no row does. Matching uses Object.Equals on boxed values,
        ''' so types must agree: an Int16 1 does not equal an Integer 1, and a DBNull cell never
        ''' equals a non-null value. An empty fieldValues array matches the first row, since 0
        ''' equals its length. Cost is rows times fields per call.
        ''' </summary>
        Private Function FetchRow(ByVal tableName As String, ByVal fieldValues() As FieldValueDuple) As DataRow
            Dim table As DataTable = FetchDatatableFromCache(tableName)
            For Each row As DataRow In table.Rows
                Dim matchedFields As Integer = 0
                For Each fv As FieldValueDuple In fieldValues
                    ' row.Item throws ArgumentException when the named column does not exist in
                    ' the cached table, so a wrong field name fails on the first row scanned.
                    If row.Item(fv.FieldName).Equals(fv.FieldValue) Then
                        matchedFields += 1
                    End If
                Next
                ' Only a row matching every field counts. A row matching some fields is discarded
                ' and the scan moves on.
                If matchedFields = fieldValues.Length Then
                    Return row
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Loads a table on its first request and afterwards returns the same DataTable instance on
        ''' each call. Hashtable keys here compare case-sensitively, so "TaxCodes" and "taxcodes"
        ''' would be cached as two separate loads.
        ''' </summary>
        Private Function FetchDatatableFromCache(ByVal tableName As String) As DataTable
            If Not _TableCache.Contains(tableName) Then
                _TableCache.Add(tableName, CreateDatatableFromMYOB(tableName))
            End If
            Return DirectCast(_TableCache.Item(tableName), DataTable)
        End Function

        ''' <summary>
        ''' After the read, the Finally block decides the connection state. With the close flag
        ''' True, the connection is closed unless it is already Closed, whatever its state before.
        ''' With the flag False, it is left open if it was open on entry (wasOpen True) and closed
        ''' if it was not. Since this happens in Finally, the same applies when ReadDataTable
        ''' throws.
        ''' </summary>
        Private Function CreateDatatableFromMYOB(ByVal tableName As String) As DataTable
            ' The state is captured before any Open call, so the Finally block can tell a
            ' connection this method opened from one the caller had already opened.
            Dim wasOpen As Boolean = (_SourceMyobConnection.State = ConnectionState.Open)
            Try
                If Not wasOpen Then
                    _SourceMyobConnection.Open()
                End If
                ' The return value is computed inside Try, so the Finally block runs after the
                ' table has been read but before the caller receives it.
                Return _SourceMyobConnection.ReadDataTable(CreateSelectStatement(tableName))
            Finally
                If (_closeConnectionsAfterConvert AndAlso _SourceMyobConnection.State <> ConnectionState.Closed) OrElse _
                   Not (_closeConnectionsAfterConvert OrElse wasOpen) Then
                    _SourceMyobConnection.Close()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Produces "SELECT * FROM " followed by the table name, inserted unquoted. Every caller in
        ''' this class passes a fixed literal table name.
        ''' </summary>
        Private Function CreateSelectStatement(ByVal tableName As String) As String
            Dim builder As New Text.StringBuilder
            builder.AppendFormat("SELECT * FROM {0}", tableName)
            Return builder.ToString
        End Function

        ''' <summary>
        ''' A two-level mapping. Only classification "A" (assets) and "L" (liabilities) consult the
        ''' sub-classification; the other six classifications ignore it. An unrecognised value at
        ''' either level throws ArgumentException, with both IDs in the message so the failing row
        ''' can be identified.
        ''' </summary>
        Private Function ConvertIntoAccountType(ByVal acctClassification As String, _
                                                ByVal subAcctClassification As String) As String
            Select Case acctClassification
                Case "A"
                    If subAcctClassification = "B" Then
                        Return "Bank"
                    ElseIf subAcctClassification = "AR" Then
                        Return "Accounts Receivable"
                    ElseIf subAcctClassification = "OCA" Then
                        Return "Other Current Asset"
                    ElseIf subAcctClassification = "FA" Then
                        Return "Fixed Asset"
                    ElseIf subAcctClassification = "OA" Then
                        Return "Other Asset"
                    Else
                        Throw New ArgumentException("Read row does not contain convertible AccountTypes." & _
                                                    Environment.NewLine & _
                                                    "AccountClassificationID = '" & acctClassification & "'" & Environment.NewLine & _
                                                    "SubAccountClassificationID = '" & subAcctClassification & "'")
                    End If
                Case "L"
                    If subAcctClassification = "CC" Then
                        Return "Credit Card"
                    ElseIf subAcctClassification = "AP" Then
                        Return "Accounts Payable"
                    ElseIf subAcctClassification = "OCL" Then
                        Return "Other Current Liability"
                    ElseIf subAcctClassification = "LTL" Then
                        Return "Long Term Liability"
                    ElseIf subAcctClassification = "OL" Then
                        Return "Other Liability"
                    Else
                        Throw New ArgumentException("Read row does not contain convertible AccountTypes." & _
                                                    Environment.NewLine & _
                                                    "AccountClassificationID = '" & acctClassification & "'" & Environment.NewLine & _
                                                    "SubAccountClassificationID = '" & subAcctClassification & "'")
                    End If
                Case "EQ"
                    Return "Equity"
                Case "I"
                    Return "Income"
                Case "COS"
                    Return "Cost of Sales"
                Case "EXP"
                    Return "Expense"
                Case "OI"
                    Return "Other Income"
                Case "OEXP"
                    Return "Other Expense"
                Case Else
                    Throw New ArgumentException("Read row does not contain convertible AccountTypes." & _
                                                Environment.NewLine & _
                                                "AccountClassificationID = '" & acctClassification & "'" & Environment.NewLine & _
                                                "SubAccountClassificationID = '" & subAcctClassification & "'")
            End Select
        End Function

        ''' <summary>
        ''' Converts the collection <see cref="SynchroniseFieldExclusions"/> 
        ''' into a collection of fields to exclude for the current table.
        ''' </summary>
        ''' <remarks><para>The field exclusions list is used when converting rows from the 
        ''' Import database. Consider the case where records in MYOB data file are to be 
        ''' updated by using a spreadsheet containing data to be imported. When data is 
        ''' imported into the Import schema versions of the tables, individual rules 
        ''' applied at definition-creation time are applied at that point. 
        ''' When a converter attempts to convert a row from the Import database, it 
        ''' can obtain the list of fields that are not to be overwritten by specifying 
        ''' appropriate <see cref="RecordTypeEnum">RecordTypeEnum.UpdateRecord</see> 
        ''' and made up a field name array from the returned items in the list.</para>
        ''' 
        ''' <para>Similarly when synchronise rows are converted from
        ''' the Import schema to the MyobStaging schema, only specific field values 
        ''' are copied over and checked against what is currently in the table. If 
        ''' Synchronisation is not enabled, then field exclusions are not applied.</para></remarks>
        Private Function GetFieldExclusionsForTable(ByVal tableName As String) As List(Of String)
            ' A blank or whitespace-only name throws ArgumentException. The name is trimmed for
            ' the comparison below, so " Accounts " matches the key "Accounts".
            If String.IsNullOrEmpty(tableName.Trim) Then
                Throw New ArgumentException("tableName cannot be blank.")
            End If
            Dim result As New List(Of String)
            If Not _SynchroniseFieldExclusions Is Nothing Then
                For Each item As KeyValuePair(Of String, String) In _SynchroniseFieldExclusions
                    ' Keys are compared trimmed and case-insensitively. Values are added as
                    ' stored, untrimmed. Callers then use the case-sensitive List.Contains, so
                    ' each value must match the source column name exactly. Duplicate pairs add
                    ' duplicate entries, which does not change Contains results.
                    If String.Compare(item.Key.Trim, tableName.Trim, True) = 0 Then
                        result.Add(item.Value)
                    End If
                Next
            End If
            ' Always returns a list, empty when there are no exclusions or the pair list is
            ' Nothing, so callers can call Contains without a null check.
            Return result
        End Function

        ''' <summary>
        ''' Releases only the lookup cache. The source connection is neither closed nor disposed
        ''' here; it stays with the caller.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' When called with disposing False, only the flag is set. The cache is cleared only on the
        ''' Dispose(True) path.
        ''' </summary>
        Private Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    ' Dispose of the caches.
                    _TableCache.Clear()
                    ' After this the cache field is Nothing, so ClearCache and any lookup-table
                    ' access find no cache to use.
                    _TableCache = Nothing
                End If
                Me.disposed = True
            End If
        End Sub

#End Region

    End Class

End Namespace
