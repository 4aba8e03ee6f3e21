' Contract for a disposable connection to a MYOB company file, exposed to COM. Reads take SQL text
' or an OdbcCommand and return an ADODB recordset, a DataTable or a typed scalar. Writes take
' MyobRecord objects singly, as collections or arrays, or as a MyobWriteQueue, with an optional
' batch commit. Outcomes are read afterwards from LastWriteErrors, the LastWriteSuccessful lists
' and LastBatchCommitWriteFileLogInfo. Settings arrive through ConnectionProperties, and progress
' goes to ProgressProxy.
Imports System.Runtime.InteropServices
Imports Cyvorix.Framework.MyobDb.Common
Imports System.Data.Odbc
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy

Namespace Connection

  <Guid("28E5E1BA-2897-4c3f-84D2-97BAC91202BE"), _
  ComVisible(True)> _
  Public Interface IMyobConnection
    Inherits IDisposable

    ReadOnly Property ConnectionType() As MyobConnectionTypeEnum
    ReadOnly Property ApplicationType() As MyobApplicationEnum
    ReadOnly Property SchemaVersion() As Double
    ReadOnly Property CountryCode() As String
    ReadOnly Property DriverBuildNumber() As Integer
    ReadOnly Property CompanyFileInfo() As MyobCompanyFileInfo

    Property RefetchIds() As Boolean

    Property ProgressProxy() As ProgressProxy.ProgressProxy
    Property ConnectionProperties() As IMyobConnectionProperties

    ReadOnly Property State() As ConnectionState

    Sub Open()
    ''' <summary>
    ''' Not exposed to COM, so COM clients call the Integer overload instead.
    ''' </summary>
    <ComVisible(False)> _
    Sub Open(ByVal timeout As TimeSpan)
    Sub Open(ByVal timeout As Integer)
    Sub Close()

    Sub OpenWithRetry(ByVal noAttempts As Integer, ByVal delayBetweenAttempts As TimeSpan)
    Function RefetchId(ByVal record As MyobRecord) As Integer

    ''' <summary>
    ''' This is the only way a COM caller gets rows back as a set, since every ReadDataTable
    ''' overload below is hidden from COM.
    ''' </summary>
    Function ReadRecordSet(ByVal query As String) As ADODB.Recordset

    <ComVisible(False)> _
    Function ReadDataTable(ByVal query As String) As System.Data.DataTable
    <ComVisible(False)> _
    Function ReadDataTable(ByVal query As OdbcCommand) As System.Data.DataTable

    <ComVisible(False)> _
    Function ReadDataTable(ByVal query As String, _
                           ByVal tableType As System.Type) As System.Data.DataTable
    <ComVisible(False)> _
    Function ReadDataTable(ByVal query As OdbcCommand, _
                           ByVal tableType As System.Type) As System.Data.DataTable

    ''' <summary>
    ''' Each read comes in an SQL-text form and an OdbcCommand form. The typed variants return
    ''' Integer, String, Double, Decimal or Date instead of Object.
    ''' </summary>
    Function ReadScalar(ByVal query As String) As Object
    Function ReadScalar(ByVal query As OdbcCommand) As Object

    Function ReadScalarInt32(ByVal query As String) As Integer
    Function ReadScalarInt32(ByVal query As OdbcCommand) As Integer

    Function ReadScalarString(ByVal query As String) As String
    Function ReadScalarString(ByVal query As OdbcCommand) As String

    Function ReadScalarDouble(ByVal query As String) As Double
    Function ReadScalarDouble(ByVal query As OdbcCommand) As Double

    Function ReadScalarDecimal(ByVal query As String) As Decimal
    Function ReadScalarDecimal(ByVal query As OdbcCommand) As Decimal

    Function ReadScalarDateTime(ByVal query As String) As Date
    Function ReadScalarDateTime(ByVal query As OdbcCommand) As Date

    ReadOnly Property LastWriteErrors() As MyobErrorCollection
    ''' <summary>
    ''' This IList form serves .NET callers, while COM callers get the ArrayList form below.
    ''' </summary>
    <ComVisible(False)> _
    ReadOnly Property LastWriteSuccessful() As System.Collections.IList
    ''' <remarks>Returns an ArrayList of MyobRecords that have 
    '''be successfully committed. Note, usualy the return list will
    ''' be scanned backwards to ensure record independance.</remarks>
    <ComVisible(True)> _
    ReadOnly Property LastWriteSuccessfulCOM() As ArrayList
    Sub WriteRecord(ByVal record As MyobRecord)

    ReadOnly Property LastBatchCommitWriteFileLogInfo() As MyobWriteLogFileInfo

    ''' <summary>
    ''' The collection and array overloads are hidden from COM, which leaves the Object overload and
    ''' WriteQueue for COM callers.
    ''' </summary>
    <ComVisible(False)> _
    Sub WriteRecords(ByVal records As MyobRecordCollection)
    <ComVisible(False)> _
    Sub WriteRecords(ByVal records() As MyobRecord)
    Sub WriteRecords(ByVal records As Object)
    Sub WriteQueue(ByVal queue As MyobWriteQueue)
    ''' <summary>
    ''' The batch variants take a batchAmount alongside the records, and only the MyobWriteQueue
    ''' overload is visible to COM.
    ''' </summary>
    <ComVisible(False)> _
    Sub WriteRecordsWithBatchCommit(ByVal records() As MyobRecord, ByVal batchAmount As Integer)
    Sub WriteRecordsWithBatchCommit(ByVal queue As MyobWriteQueue, ByVal batchAmount As Integer)
    <ComVisible(False)> _
    Sub WriteRecordsWithBatchCommit(ByVal records As MyobRecordCollection, ByVal batchAmount As Integer)

    Function IsTimeBillingOnInvoice() As Boolean
    Function GetApplicationType() As MyobApplicationEnum

    ''' <summary>
    ''' Conditional indexes, card identification and duplicate-insert mode are changed through these
    ''' methods and read back through the read-only properties below.
    ''' </summary>
    Sub EnableConditionalIndexes()
    Sub DisableConditionalIndexes()
    Sub SetCardIdentifyBy(ByVal newValue As MyobConnectionCardIdentifyByEnum)
    Sub SetDuplicateInsert(ByVal newValue As MyobConnectionDuplicateInsertEnum)
    ReadOnly Property ConditionalIndexesActive() As Boolean
    ReadOnly Property CardIdentifyBy() As MyobConnectionCardIdentifyByEnum
    ReadOnly Property DuplicateInsert() As MyobConnectionDuplicateInsertEnum

    Function IsMultiCurrencyEnabled() As Boolean

    ''' <summary>
    ''' Converts account codes between their string and integer forms, in both directions.
    ''' </summary>
    Function ConvertAccountCodeToInteger(ByVal accountCode As String) As Integer
    Function ConvertAccountCodeToString(ByVal accountCode As Integer) As String

    ' Returns a list of tables in the connected Myob Database
    Function GetSchema_Tables() As Data.DataTable
    ' Returns a list of all columns and their field sizes for all the tables in the connected Myob Database
    Function GetSchema_Columns() As Data.DataTable
    ' Returns a list of all columns and their field sizes for the nominated table.
    Function GetSchema_Columns(ByVal tableName As String) As Data.DataTable

  End Interface

End Namespace
