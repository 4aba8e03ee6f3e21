Imports ADODB
Imports System.Data
Imports Cyvorix.Framework.MyobDb.Common
Imports System.Runtime.InteropServices

Namespace Connection
	''' <summary>
	''' The fixed GUID keeps the COM class identity stable across builds. AutoDual generates a dual
	''' interface from the public members, so adding or reordering members changes the layout that
	''' early-bound COM clients depend on.
	''' </summary>
	<Guid("D7E9BECE-E493-48b9-9370-811F9FBB871E")> _
	<ClassInterface(ClassInterfaceType.AutoDual)> _
	<ComVisible(True)> _
	Public Class MyobCompanyFileInfo

		''' <summary>
		''' Each cached row field is Nothing until its first fetch, and again after Refresh.
		''' </summary>
		Dim _CompanyFileInfoRow As DataRow
		Dim _PayrollInfoRow As DataRow
		Dim _BasInfoRow As DataRow
		Dim _LinkedAccountRow As DataRow
		Dim _MyobConn As IMyobConnection

		''' <summary>
		''' Friend, so only this assembly can create the object. A null connection is rejected here
		''' rather than on the first property read.
		''' </summary>
		Friend Sub New(ByVal myobConn As IMyobConnection)

			If myobConn Is Nothing Then Throw New ArgumentNullException("myobConn")

			_MyobConn = myobConn

		End Sub

		' Force the object's properties to be re-read from the database
		Public Sub Refresh()

			' Rows already handed to callers keep their old values; only later property reads see
			' fresh data.
			_CompanyFileInfoRow = Nothing
			_PayrollInfoRow = Nothing
			_BasInfoRow = Nothing
			_LinkedAccountRow = Nothing

		End Sub

		Private Sub FetchCompanyFileInfoRow()

			' Any row count other than exactly one, including an empty table, is an error. The
			' field is only assigned after this check, so a failed read leaves the cache empty and
			' the next access retries the query.
			Dim table As DataTable = _MyobConn.ReadDataTable("SELECT * FROM DataFileInformation")
			If table.Rows.Count <> 1 Then Throw New MyobException(String.Format("Unable to read DataFileInformation: returned {0} rows. Should be exactly 1.", table.Rows.Count))

			_CompanyFileInfoRow = table.Rows(0)

		End Sub

		Private Sub FetchPayrollInfoRow()

			Dim table As DataTable = _MyobConn.ReadDataTable("SELECT * FROM PayrollInformation")
			If table.Rows.Count <> 1 Then Throw New MyobException(String.Format("Unable to read PayrollInformation: returned {0} rows. Should be exactly 1.", table.Rows.Count))

			_PayrollInfoRow = table.Rows(0)

		End Sub

		Private Sub FetchBasInfoRow()

			Dim table As DataTable = _MyobConn.ReadDataTable("SELECT * FROM BASInformation")
			If table.Rows.Count <> 1 Then Throw New MyobException(String.Format("Unable to read BASInformation: returned {0} rows. Should be exactly 1.", table.Rows.Count))

			_BasInfoRow = table.Rows(0)

		End Sub

		Private Sub FetchLinkedAccountsRow()

			Dim table As DataTable = _MyobConn.ReadDataTable("SELECT * FROM LinkedAccounts")
			If table.Rows.Count <> 1 Then Throw New MyobException(String.Format("Unable to read LinkedAccounts: returned {0} rows. Should be exactly 1.", table.Rows.Count))

			_LinkedAccountRow = table.Rows(0)

		End Sub

		''' <summary>
		''' The raw row is public so callers can read columns that have no typed property. Reading
		''' it fills the cache that the typed properties below share.
		''' </summary>
		Public ReadOnly Property CompanyFileInfoDataRow() As DataRow
			Get

				If _CompanyFileInfoRow Is Nothing Then FetchCompanyFileInfoRow()

				Return _CompanyFileInfoRow

			End Get
		End Property

		Public ReadOnly Property PayrollInfoDataRow() As DataRow
			Get

				If _PayrollInfoRow Is Nothing Then FetchPayrollInfoRow()

				Return _PayrollInfoRow

			End Get
		End Property

		Public ReadOnly Property BasInfoDataRow() As DataRow
			Get

				If _BasInfoRow Is Nothing Then FetchBasInfoRow()

				Return _BasInfoRow

			End Get
		End Property

		Public ReadOnly Property LinkedAccountsDataRow() As DataRow
			Get

				If _LinkedAccountRow Is Nothing Then FetchLinkedAccountsRow()

				Return _LinkedAccountRow

			End Get
		End Property

		Public ReadOnly Property CompanyName() As String
			Get

				' CStr throws on a DBNull value, so a null column raises an exception instead of
				' returning Nothing.
				Return CStr(CompanyFileInfoDataRow.Item("CompanyName"))

			End Get
		End Property

		Public ReadOnly Property CurrentFinancialYear() As Integer
			Get

				Return CInt(CompanyFileInfoDataRow.Item("CurrentFinancialYear"))

			End Get
		End Property

		Public ReadOnly Property CurrentPayrollYear() As Integer
			Get

				Return CInt(PayrollInfoDataRow.Item("CurrentPayrollYear"))

			End Get
		End Property

		Public ReadOnly Property LastMonthInFinancialYear() As Short
			Get

				Return CShort(CompanyFileInfoDataRow.Item("LastMonthInFinancialYear"))

			End Get
		End Property

		Public ReadOnly Property PeriodsPerYear() As Short
			Get

				Return CShort(CompanyFileInfoDataRow.Item("PeriodsPerYear"))

			End Get
		End Property

		Public ReadOnly Property DatabaseVersion() As Double
			Get

				Return Convert.ToDouble(CompanyFileInfoDataRow.Item("DatabaseVersion"))

			End Get
		End Property

		Public ReadOnly Property DataFileCountry() As String
			Get

				Return CStr(CompanyFileInfoDataRow.Item("DataFileCountry"))

			End Get
		End Property

		Public ReadOnly Property DriverBuildNumber() As Integer
			Get

				Return CInt(CompanyFileInfoDataRow.Item("DriverBuildNumber"))

			End Get
		End Property

		Public ReadOnly Property SerialNumber() As String
			Get

				Return CStr(CompanyFileInfoDataRow.Item("SerialNumber"))

			End Get
		End Property

		Public ReadOnly Property CompanyFileNumber() As String
			Get
				' The column may be absent from the result set. Its absence is reported as a
				' version exception, which lets callers tell a driver-version problem apart from
				' bad data.
				If CompanyFileInfoDataRow.Table.Columns.Contains("CompanyFileNumber") Then

					Return CStr(CompanyFileInfoDataRow.Item("CompanyFileNumber"))

				Else

					Throw New MyobVersionException("Unable to read CompanyFileNumber: requires an ODBC Driver version of 7.0.4 or newer.")

				End If
			End Get
		End Property

		Public ReadOnly Property LastPurgeDate() As Date
			Get

				Return CDate(CompanyFileInfoDataRow.Item("LastPurgeDate"))

			End Get
		End Property

		Public ReadOnly Property LastBackupDate() As Date
			Get

				Return CDate(CompanyFileInfoDataRow.Item("LastBackupDate"))

			End Get
		End Property

		Public ReadOnly Property CurrentEarningsAccountID() As Integer
			Get

				' The column names here differ from the property names, for example
				' CurrentEarningsID backs CurrentEarningsAccountID.
				Return CInt(LinkedAccountsDataRow.Item("CurrentEarningsID"))

			End Get
		End Property

		Public ReadOnly Property RetainedEarningsAccountID() As Integer
			Get

				Return CInt(LinkedAccountsDataRow.Item("RetainedEarningsID"))

			End Get
		End Property

	End Class

End Namespace
