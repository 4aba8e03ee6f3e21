' Reads and writes the SQL Server tables that configure and record a consolidation import: company
' files, the tables to import, system settings, and the exception and synchronisation-error logs.
' The import lock is a GUID kept in one settings row. AquireLockForImport writes a fresh GUID only
' while that row is null, CheckLockForImport compares the stored value, and ReleaseLockForImport
' sets it back to null; the GUID held is cached in _ImportLock. CreateSynchronisation and
' CreateConsolidation load company-file rows and build connection properties for each from a clone
' of TemplateMyobConfiguration plus the decrypted password. They then pass these, with the table
' lists, to Synchronisation or ConsolidationSQL. Most methods open the shared connection only when
' they find it closed and close it again afterwards, but acquiring and checking the lock require a
' connection that is already open.
Imports log4net
Imports System.Data.SqlClient
Imports System.Threading
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.Crypto

Namespace Import
    ''' <summary>
    ''' Holds one SqlConnection, the table naming settings and the cached import lock as instance
    ''' state, with no synchronisation. Concurrent calls on one instance therefore share them, and a
    ''' lock must be acquired and released through the same instance.
    ''' </summary>
    Public Class ConsolidationDataAccess
        ''' <summary>
        ''' Base table names only. Every query passes each one, together with _TableSchema and
        ''' _TablePrefix, through Helper.CreateTableString before inserting it into the SQL text.
        ''' </summary>
        Private Const ConsolidationCompanyFileTableName As String = "tblConsolidationCompanyFile"
        Private Const ConsolidationImportTable As String = "tblConsolidationImportTable"
        Private Const ConsolidationImportExceptionsTableName As String = "tblConsolidationImportExceptions"
        Private Const ConsolidationSystemSettingsTableName As String = "tblConsolidationSystemSettings"
        Private Const SynchronisationErrorsTableName As String = "tblConsolidationSynchronisationErrors"
        Private Const SynchronisationTablesTableName As String = "tblConsolidationSynchronisationTable"
        ''' <summary>
        ''' Values of the SettingName column in the settings table. Each names one row whose
        ''' SettingValue holds that setting: dates are stored as text and the lock as a GUID string.
        ''' </summary>
        Private Const SystemSettingNameLastSynchronised As String = "LastSynchronised"
        Private Const SystemSettingNameLastCompleteRun As String = "LastCompleteRun"
        Private Const MyobApplicationPathDbSettingName As String = "MyobApplicationPathAndFileName"
        ''' <summary>
        ''' The SettingValue of this row is null while nobody holds the import lock. Otherwise it
        ''' holds the owner's GUID in "D" format.
        ''' </summary>
        Private Const LockSettingName As String = "ImportLock"

        Private _SqlConn As SqlClient.SqlConnection
        ''' <summary>
        ''' Handed to ConsolidationSQL by CreateConsolidation; none of this class's own SQL uses it.
        ''' </summary>
        Private _CompanyFileIDColumnName As String = "CompanyFileID"
        ''' <summary>
        ''' Both default to empty and are passed to Helper.CreateTableString with every table name,
        ''' so changing either one redirects every query this instance makes.
        ''' </summary>
        Private _TablePrefix As String = String.Empty
        Private _TableSchema As String = String.Empty
        Private _Decrypter As SimpleCryptography
        ''' <summary>
        ''' Copied onto each ConsolidationSQL in CreateConsolidation; none of this class's own SQL
        ''' uses it.
        ''' </summary>
        Private _TempTablePrefix As String = "Temp_"
        ''' <summary>
        ''' Assigned as cfg.Key on connection properties built for write access. It stays Nothing
        ''' unless the DeveloperKey property is set.
        ''' </summary>
        Private _DeveloperKey As String
        ''' <summary>
        ''' Applied only in CreateConsolidationCompanyFileList when write access is requested. All
        ''' other files keep whatever protocol the template carries.
        ''' </summary>
        Private _networkProtocol As MyobConnectionNetworkProtocolEnum
        ''' <summary>
        ''' GUID of the import lock this instance believes it holds; Guid.Empty means none. It is
        ''' set only after a conditional UPDATE changes exactly one row, and reset only after a
        ''' release UPDATE succeeds or when the database no longer matches it.
        ''' </summary>
        Private _ImportLock As Guid = Guid.Empty

        Private _Logger As ILog

        ''' <summary>
        ''' Built on first read by the TemplateMyobConfiguration getter. Every company-file
        ''' connection starts from a clone of it, which is then adjusted.
        ''' </summary>
        Private _TemplateMyobConfiguration As MyobFileConnectionProperties
        ''' <summary>
        ''' When set, it is passed to each Synchronisation that CreateSynchronisation builds.
        ''' </summary>
        Private _ProgressProxy As Cyvorix.Framework.ProgressProxy.ProgressProxy = Nothing

        ''' <summary>
        ''' Leaves _SqlConn as Nothing, so the SqlConnection property must be assigned before any
        ''' database method is called, because each one dereferences it.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            _Logger = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Import")
        End Sub

        ''' <summary>
        ''' Without a decrypter, stored passwords go onto the connection properties exactly as read
        ''' from the database.
        ''' </summary>
        Public Sub New(ByVal sqlConn As SqlConnection)
            MyBase.New()
            Me._SqlConn = sqlConn
            _Logger = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Import")
        End Sub

        ''' <summary>
        ''' With a decrypter, every Password column value is passed through Decrypt before use; a
        ''' null column is first turned into an empty string.
        ''' </summary>
        Public Sub New(ByVal sqlConn As SqlConnection, ByVal decrypter As SimpleCryptography)
            MyBase.New()
            Me._SqlConn = sqlConn
            Me._Decrypter = decrypter
            _Logger = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Import")
        End Sub

#Region " Properties "

        Public Property DeveloperKey() As String
            Get
                Return Me._DeveloperKey
            End Get
            Set(ByVal value As String)
                Me._DeveloperKey = value
            End Set
        End Property

        Public Property NetworkProtocol() As MyobConnectionNetworkProtocolEnum
            Get
                Return _networkProtocol
            End Get
            Set(ByVal value As MyobConnectionNetworkProtocolEnum)
                _networkProtocol = value
            End Set
        End Property

        Public Property TempTablePrefix() As String
            Get
                Return _TempTablePrefix
            End Get
            Set(ByVal value As String)
                _TempTablePrefix = value
            End Set
        End Property

        ''' <summary>
        ''' Methods here open and close this connection, but nothing in this class disposes it.
        ''' </summary>
        Public Property SqlConnection() As SqlConnection
            Get
                Return Me._SqlConn
            End Get
            Set(ByVal Value As SqlConnection)
                Me._SqlConn = Value
            End Set
        End Property

        Public Property CompanyFileIDColumnName() As String
            Get
                Return Me._CompanyFileIDColumnName
            End Get
            Set(ByVal Value As String)
                Me._CompanyFileIDColumnName = Value
            End Set
        End Property

        Public Property TemplateMyobConfiguration() As MyobFileConnectionProperties
            Get
                ' The first read builds a read-access TCPIP template if none was assigned.
                ' Assigning Nothing makes the next read build a fresh default again.
                If IsNothing(Me._TemplateMyobConfiguration) Then
                    Me._TemplateMyobConfiguration = New MyobFileConnectionProperties()
                    Me._TemplateMyobConfiguration.AccessType = MyobConnectionAccessTypeEnum.Read
                    Me._TemplateMyobConfiguration.NetworkProtocol = MyobConnectionNetworkProtocolEnum.TCPIP
                End If
                Return Me._TemplateMyobConfiguration
            End Get

            Set(ByVal Value As MyobFileConnectionProperties)
                Me._TemplateMyobConfiguration = Value
            End Set
        End Property

        Public Property TablePrefix() As String
            Get
                Return Me._TablePrefix
            End Get
            Set(ByVal Value As String)
                Me._TablePrefix = Value
            End Set
        End Property

        Public Property TableSchema() As String
            Get
                Return Me._TableSchema
            End Get
            Set(ByVal Value As String)
                ' Nothing and empty both store String.Empty, so the field is never Nothing and
                ' Helper.CreateTableString always receives a string.
                If Value Is Nothing Then
                    Me._TableSchema = String.Empty
                ElseIf Value IsNot Nothing AndAlso Value = String.Empty Then
                    Me._TableSchema = String.Empty
                ElseIf Value IsNot Nothing AndAlso Value <> String.Empty Then
                    Me._TableSchema = Value
                End If
            End Set
        End Property

        Public Property Decrypter() As SimpleCryptography
            Get
                Return Me._Decrypter
            End Get
            Set(ByVal Value As SimpleCryptography)
                Me._Decrypter = Value
            End Set
        End Property

        Public Property ProgressProxy() As Cyvorix.Framework.ProgressProxy.ProgressProxy
            Get
                Return Me._ProgressProxy
            End Get
            Set(ByVal value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
                Me._ProgressProxy = value
            End Set
        End Property

#End Region

#Region " Lock Management "

        ''' <summary>
        ''' Single attempt: TimeSpan.Zero makes a failed update throw MyobImportLockException
        ''' immediately, with no sleep.
        ''' </summary>
        Public Function AquireLockForImport() As Guid
            Return Me.AquireLockForImport(TimeSpan.Zero)
        End Function

        ''' <summary>
        ''' Attempts to aquire the lock for the specified timeout if initial call to aquire fails.
        ''' </summary>
        ''' <param name="timeout">The timeout: specify timespan.maxvalue to wait for ever (or until an external cancel request is received), 
        ''' specify timespan.zero (or use the overload with no parameters) to not wait for the lock.</param>
        ''' <returns>The lock.</returns>
        Public Function AquireLockForImport(ByVal timeout As TimeSpan) As Guid
            ' Waits five seconds between attempts by default.
            Return Me.AquireLockForImport(timeout, TimeSpan.FromSeconds(5))
        End Function

        ''' <summary>
        ''' Attempts to aquire the lock for the specified timeout if initial call to aquire fails. 
        ''' </summary>
        ''' <param name="timeout">The timeout: specify timespan.maxvalue to wait for ever (or until an external cancel request is received), 
        ''' specify timespan.zero (or use the overload with no parameters) to not wait for the lock.</param>
        ''' <param name="pollInterval">The polling interval.</param>
        ''' <returns>The lock.</returns>
        Public Function AquireLockForImport(ByVal timeout As TimeSpan, ByVal pollInterval As TimeSpan) As Guid
            ' Never force-releases another holder's lock; an exceeded timeout ends in an
            ' exception.
            Return Me.AquireLockForImport(timeout, pollInterval, False)
        End Function

        ''' <summary>
        ''' Attempts to aquire the lock for the specified timeout if initial call to aquire fails.
        ''' </summary>
        ''' <param name="timeout">The timeout: specify timespan.maxvalue to wait for ever (or until an external cancel request is received), 
        ''' specify timespan.zero (or use the overload with no parameters) to not wait for the lock.</param>
        ''' <param name="pollInterval">The polling interval.</param>
        ''' <param name="UnlockAfterTimeout">True to automatically release the lock if the timeout is exceeded (use with care!), False to throw an exception.</param>
        ''' <returns>The lock.</returns>
        Public Function AquireLockForImport(ByVal timeout As TimeSpan, ByVal pollInterval As TimeSpan, ByVal UnlockAfterTimeout As Boolean) As Guid
            ' The acquisition UPDATE runs straight on the connection without opening it, unlike
            ' ReleaseLockForImport, which opens a closed connection itself.
            If Me._SqlConn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("Unable to aquire lock: the Sql Connection is not open.")
            End If

            ' Makes sure the settings row exists so the conditional UPDATE below has a row to
            ' match. Without it, no attempt could affect a row and every acquisition would fail.
            Me.CheckAndCreateLockSetting()

            'check for existing valid lock
            If Not Me._ImportLock.Equals(Guid.Empty) Then
                ' Re-entrant: if the database still holds the cached GUID, the same lock is
                ' returned without touching the row. If the database holds a different value, the
                ' cache is dropped and a new lock is sought.
                If Me.CheckLockForImport(Me._ImportLock) Then
                    Me._Logger.DebugFormat("Already have a valid lock for import: {0:D}.", Me._ImportLock)
                    Return Me._ImportLock
                Else
                    Me._Logger.WarnFormat("Current instance already has a lock {0:D}, but it does not match the database. Attempting to aquire a new lock.", Me._ImportLock)
                    Me._ImportLock = Guid.Empty
                End If
            End If

            Me._Logger.Info("Trying to aquire a lock for import.")

            ' Start time for measuring the timeout, taken from local wall-clock time.
            Dim currentTime As DateTime = DateTime.Now
            Me._ImportLock = Guid.Empty

            ' Each pass proposes a new GUID. The UPDATE matches only while SettingValue is null,
            ' so the database decides which of several competing instances turns the null into its
            ' own GUID; the others affect zero rows.
            Do While Me._ImportLock.Equals(Guid.Empty)

                ' A fresh GUID on every pass means a proposal that failed earlier is never reused.
                Dim proposedLock As Guid = Guid.NewGuid
                Using cmd As System.Data.SqlClient.SqlCommand = Me._SqlConn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = String.Format("UPDATE {0} SET SettingValue = @pLockValue WHERE SettingName = @pLockName AND SettingValue is null", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    ' The "D" format has 32 hex digits separated by hyphens, which is the form
                    ' CheckLockForImport parses back with New Guid.
                    cmd.Parameters.AddWithValue("@pLockValue", proposedLock.ToString("D"))
                    cmd.Parameters.AddWithValue("@pLockName", LockSettingName)
                    Me._Logger.DebugFormat("Attempting to obtain lock {0:D}.", proposedLock)
                    ' One affected row means the value was null and now holds proposedLock. Zero
                    ' rows means some other GUID is already stored.
                    Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
                    
                    If rowsAffected = 1 Then
                        Me._ImportLock = proposedLock
                    Else
                        Me._Logger.DebugFormat("Lock {0:D} was not obtained.", proposedLock)
                    End If
                End Using

                If Me._ImportLock.Equals(Guid.Empty) Then

                    ' A failed attempt is handled in one of three ways. Zero throws at once.
                    ' MaxValue sleeps pollInterval and retries without limit, ending only by
                    ' success or an exception. Any other timeout retries until the elapsed time
                    ' exceeds it.
                    If timeout.Equals(TimeSpan.Zero) Then
                        Me._Logger.Debug("Unable to obtain lock.")
                        Throw New MyobImportLockException("Unable to aquire lock to do an import.")

                    ElseIf timeout.Equals(TimeSpan.MaxValue) Then
                        'don't break, just sleep
                        Thread.Sleep(pollInterval)

                    ElseIf (DateTime.Now.Subtract(currentTime)).CompareTo(timeout) = 1 Then
                        ' CompareTo returns 1 only when the elapsed time is strictly greater than
                        ' the timeout. Example with a 30 s timeout and 5 s polling: attempts run
                        ' at roughly 0, 5, 10 … s, and the first failed attempt that finds more
                        ' than 30 s elapsed ends the wait. A negative timeout counts as exceeded
                        ' after the very first failed attempt.
                        If UnlockAfterTimeout Then
                            Me._Logger.Debug("Timeout was exceeded: releasing the lock.")
                            ' Force release clears whatever GUID the row holds, even one owned by
                            ' another process. It neither sleeps nor resets currentTime, so the
                            ' next pass tries again at once and normally takes the freed row. If
                            ' that attempt also fails, the timeout is still exceeded and the row
                            ' is force-released again.
                            Me.ReleaseLockForImport(True)
                        Else
                            Me._Logger.Debug("Unable to obtain lock.")
                            Throw New MyobImportLockException("Unable to aquire lock to do an import: timeout was exceeded.")
                        End If

                    Else
                        ' Sleeping between attempts spaces the UPDATEs by pollInterval instead of
                        ' repeating them in a tight loop.
                        Thread.Sleep(pollInterval)
                    End If

                End If
            Loop

            If Me._ImportLock.Equals(Guid.Empty) Then
                Throw New MyobImportLockException("Unable to aquire lock: attempting to return an empty lock. This is an internal error, please report this to Cyvorix Business Solutions.")
            End If

            Me._Logger.InfoFormat("Lock was successfully obtained for import: {0:D}.", Me._ImportLock)
            Return Me._ImportLock
        End Function

        ''' <summary>
        ''' Non-forced release: throws if this instance holds no cached lock, or if the database
        ''' holds a different GUID that is not null.
        ''' </summary>
        Public Sub ReleaseLockForImport()
            Me.ReleaseLockForImport(False)
        End Sub

        ''' <summary>
        ''' With forceRelease True, the ownership checks only log, and the row is cleared whatever
        ''' it holds.
        ''' </summary>
        Public Sub ReleaseLockForImport(ByVal forceRelease As Boolean)
            ' Ownership is judged first from memory: with no cached lock there is nothing to
            ' release, unless the release is forced.
            If Not forceRelease AndAlso Me._ImportLock.Equals(Guid.Empty) Then
                Throw New MyobImportLockException("Unable to release lock: no lock has been aquired. You must aquire and release a lock with the same object instance.")
            End If

            ' Remembers whether the connection was already open, so the Finally closes it only if
            ' this method opened it.
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open
            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Me.CheckAndCreateLockSetting()
                Me._Logger.DebugFormat("Releasing lock {0:D}.", Me._ImportLock)

                ' Two reads decide the outcome: whether the row holds this instance's GUID, and
                ' whether it is already null. With cached A: row A gives a plain release; a null
                ' row logs a warning and then clears it; row B throws unless forced, and a forced
                ' release logs a warning and clears B.
                Dim bCurrentLockMatchesDb As Boolean = Me.CheckLockForImport(Me._ImportLock)
                Dim bDbLockClearedByAnotherInstance As Boolean = Me.CheckLockForImport(Guid.Empty)

                If Not forceRelease AndAlso Not bCurrentLockMatchesDb AndAlso Not bDbLockClearedByAnotherInstance Then
                    Throw New MyobImportLockException(String.Format("Unable to release lock: this object instance does not own the lock (current instance lock = '{0}')", Me._ImportLock.ToString("D")))

                ElseIf forceRelease AndAlso Not bCurrentLockMatchesDb AndAlso Not bDbLockClearedByAnotherInstance Then
                    Me._Logger.WarnFormat("Current lock {0:D} does not match database lock, force release is True.", Me._ImportLock)

                ElseIf Not bCurrentLockMatchesDb AndAlso bDbLockClearedByAnotherInstance Then
                    Me._Logger.WarnFormat("Current lock {0:D} was cleared by someone else before releasing it.", Me._ImportLock)

                End If

                ' This UPDATE does not depend on the stored value. Ownership was settled by the
                ' checks above, and every path that reaches here sets the row to null.
                Using cmd As System.Data.SqlClient.SqlCommand = Me._SqlConn.CreateCommand
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = String.Format("UPDATE {0} SET SettingValue = null WHERE SettingName = @pLockName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    cmd.Parameters.AddWithValue("@pLockName", LockSettingName)
                    Dim rowsAffected As Integer = cmd.ExecuteNonQuery()

                    ' One row is expected because CheckAndCreateLockSetting ensured it exists. If
                    ' none is updated, only an error is logged; nothing is thrown and _ImportLock
                    ' keeps its value.
                    If rowsAffected = 1 Then
                        If forceRelease Then
                            Me._Logger.InfoFormat("Lock '{0:D}' was forcefully released.", Me._ImportLock)
                        Else
                            Me._Logger.InfoFormat("Lock was successfully released: '{0:D}'.", Me._ImportLock)
                        End If

                        ' Clearing the cache lets this instance acquire again and makes DoIOwnLock
                        ' return False for the old GUID.
                        Me._ImportLock = Guid.Empty
                    Else
                        Me._Logger.ErrorFormat("Unable to release lock. Update query failed.")
                    End If
                End Using
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Compares the stored GUID with the argument. A missing row or a null value counts as
        ''' Guid.Empty, so passing Guid.Empty asks whether the lock is currently free.
        ''' </summary>
        Public Function CheckLockForImport(ByVal [lock] As Guid) As Boolean
            If Me._SqlConn.State <> ConnectionState.Open Then
                Throw New InvalidOperationException("Unable to check lock: the Sql Connection is not open.")
            End If

            Using cmd As System.Data.SqlClient.SqlCommand = Me._SqlConn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = String.Format("SELECT SettingValue FROM {0} WHERE SettingName = @pLockName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                cmd.Parameters.AddWithValue("@pLockName", LockSettingName)
                Dim value As Object = cmd.ExecuteScalar()
                Dim dbLock As Guid = Guid.Empty
                If value Is Nothing OrElse value Is DBNull.Value Then
                    dbLock = Guid.Empty
                Else
                    ' New Guid throws FormatException if the stored text is not a GUID.
                    ' Acquisition writes the "D" format, which parses back to the same value.
                    dbLock = New Guid(CStr(value))
                End If

                Me._Logger.DebugFormat("Comparing locks: Db = {0:D}, parameter = {1:D}.", dbLock, [lock])
                Return [lock].Equals(dbLock)
            End Using
        End Function

        ''' <summary>
        ''' Answers from memory only, without querying the database; CheckLockForImport compares
        ''' against the row itself. Guid.Empty never counts as owned.
        ''' </summary>
        Public Function DoIOwnLock(ByVal [lock] As Guid) As Boolean
            If [lock].Equals(Guid.Empty) Then
                Return False
            Else
                Return Me._ImportLock.Equals([lock])
            End If
        End Function

        ''' <summary>
        ''' ExecuteScalar returns Nothing when no row matches the name. Only then is the row
        ''' inserted, with SettingName as the only column given.
        ''' </summary>
        Private Sub CheckAndCreateLockSetting()
            Using cmd As System.Data.SqlClient.SqlCommand = Me._SqlConn.CreateCommand
                cmd.CommandType = CommandType.Text
                cmd.CommandText = String.Format("SELECT SettingName FROM {0} WHERE SettingName = @pLockName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                cmd.Parameters.AddWithValue("@pLockName", LockSettingName)
                If cmd.ExecuteScalar Is Nothing Then

                    Me._Logger.DebugFormat("'{0}' configuration setting does not exist: creating.", LockSettingName)
                    ' The parameter is cleared and added again so the same command object can be
                    ' reused for the INSERT.
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@pLockName", LockSettingName)
                    Try
                        cmd.CommandText = String.Format("INSERT INTO {0} (SettingName)  VALUES (@pLockName)", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                        cmd.ExecuteNonQuery()
                        Me._Logger.DebugFormat("Created '{0}' configuration setting.", LockSettingName)

                    Catch ex As SqlException When ex.Number = 2601
                        ' SQL Server error 2601 is a duplicate key in a unique index. It means
                        ' another process inserted the row between this SELECT and INSERT, and the
                        ' row now exists as needed. Any other SqlException propagates.
                        Me._Logger.DebugFormat("'{0}' configuration setting had been created by another process: unique key violation occured and was swallowed.", LockSettingName)
                    End Try
                End If
            End Using
        End Sub

#End Region

#Region " Synchronisation Methods "

        ''' <summary>
        ''' Stores newDate as text in the LastSynchronised setting, creating the row first if
        ''' needed. Pass the transaction whenever one is pending on the connection, because
        ''' SqlCommand will not execute on that connection without it.
        ''' </summary>
        Public Sub UpdateLastSynchronisedDate(ByVal newDate As DateTime, ByVal trans As SqlTransaction)
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            ' The existence check and the insert use the same transaction, so a row created here
            ' commits or rolls back together with the date update.
            If Not Me.CheckLastSynchronisedDateExists(trans) Then
                Me.CreateLastSynchronisedDateRow(trans)
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.Transaction = trans

                Try
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandText = String.Format("UPDATE {0} SET SettingValue = @pLastSynchronised WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    ' The date is stored as text. In a custom format, "/" is replaced by the
                    ' current culture's date separator, and the readers parse with
                    ' Convert.ToDateTime under the current culture, so the writer and readers must
                    ' share culture settings.
                    Cmd.Parameters.AddWithValue("@pLastSynchronised", newDate.ToString("yyyy/MM/dd HH:mm:ss"))
                    Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastSynchronised)
                    Cmd.ExecuteNonQuery()
                Finally
                    Cmd.Dispose()
                End Try
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Overload without a transaction; it only works when no transaction is pending on the
        ''' connection.
        ''' </summary>
        Public Sub UpdateLastSynchronisedDate(ByVal newDate As DateTime)
            Me.UpdateLastSynchronisedDate(newDate, Nothing)
        End Sub

        ''' <summary>
        ''' SqlDataAdapter.Fill opens a closed connection and closes it again, so this method works
        ''' whether or not the connection is open. No row and a null value both return
        ''' DateTime.MinValue, the default of an unassigned DateTime. With several rows the last one
        ''' read wins, and text that cannot be parsed throws FormatException.
        ''' </summary>
        Public Function GetLastSynchronisationDate() As DateTime
            Dim Cmd As SqlCommand = New SqlCommand(String.Format("SELECT SettingValue FROM {0} WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastSynchronised)
            Cmd.CommandType = CommandType.Text
            Dim dtbl As DataTable = New DataTable
            Dim DAdapter As SqlDataAdapter = New SqlDataAdapter(Cmd)
            DAdapter.Fill(dtbl)
            Dim row As DataRow
            Dim lastSyncDate As DateTime
            For Each row In dtbl.Rows
                If row.IsNull("SettingValue") Then
                    lastSyncDate = DateTime.MinValue
                Else
                    lastSyncDate = Convert.ToDateTime(row("SettingValue"))
                End If
            Next

            Return lastSyncDate
        End Function

        Private Function CheckLastSynchronisedDateExists() As Boolean
            Return Me.CheckLastSynchronisedDateExists(Nothing)
        End Function

        ''' <summary>
        ''' True only when exactly one LastSynchronised row exists. Zero rows and several rows both
        ''' return False, so a duplicated row makes UpdateLastSynchronisedDate insert yet another
        ''' one, whose UPDATE then sets them all.
        ''' </summary>
        Private Function CheckLastSynchronisedDateExists(ByVal trans As SqlTransaction) As Boolean
            Dim bReturn As Boolean = False

            Dim iNumRows As Integer = 0
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.CommandType = CommandType.Text
                Cmd.CommandText = String.Format("SELECT COUNT(SettingName) FROM {0} WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastSynchronised)
                Cmd.Transaction = trans
                iNumRows = Convert.ToInt32(Cmd.ExecuteScalar())
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
            If iNumRows = 1 Then
                bReturn = True
            End If

            Return bReturn
        End Function

        ''' <summary>
        ''' The row starts with a null value, which the Get methods read as DateTime.MinValue until
        ''' a date is written.
        ''' </summary>
        Private Sub CreateLastSynchronisedDateRow(ByVal trans As SqlTransaction)
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.Transaction = trans

                Try
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandText = String.Format("INSERT INTO {0}(SettingName, SettingValue) VALUES (@pSettingName, NULL)", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastSynchronised)
                    Cmd.ExecuteNonQuery()
                Finally
                    Cmd.Dispose()
                End Try
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        Private Sub CreateLastSynchronisedDateRow()
            Me.CreateLastSynchronisedDateRow(Nothing)
        End Sub

        ''' <summary>
        ''' Creates a Synchronisation object based on the current configuration in the database.
        ''' </summary>
        Public Function CreateSynchronisation() As Synchronisation
            ' Make sure the MYOB Application is installed
            Dim myobAppPath As String

            ' Opens the connection only when its state is Closed. Every query below, including the
            ' data-adapter fills, runs on it, and the Finally closes it again if it was opened
            ' here.
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)
            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            ' Fetch a list of Company Files, and create a Synchronisation object from these.
            Dim sync As Synchronisation
            Dim masterCompanyFile As ConsolidationCompanyFile
            Dim childrenCompanyFiles As ConsolidationCompanyFileCollection
            Dim syncTables As SynchronisationTable()
            Try
                ' The executable path comes from the settings table and must exist in this
                ' machine's file system. File.Exists also returns False for an empty path or one
                ' this process cannot check.
                myobAppPath = Me.FetchMyobApplicationPath(Me._SqlConn)
                If Not System.IO.File.Exists(myobAppPath) Then
                    Throw New InvalidOperationException(String.Format("The specified MYOB Application EXE file path '{0}' does not exist.", myobAppPath))
                End If

                ' The master file, the child files and the table list are all built before the
                ' Synchronisation is created. Any failure, such as a missing master or an unknown
                ' table name, aborts the whole creation and nothing is returned.
                masterCompanyFile = Me.CreateSynchronisationMasterFile(myobAppPath)
                childrenCompanyFiles = Me.CreateSynchronisationChildrenFileList(myobAppPath)
                syncTables = Me.CreateSynchronisationTableList
                ' Passing Me gives the Synchronisation a reference to this object, including its
                ' connection, naming settings and lock state.
                sync = New Synchronisation(masterCompanyFile, childrenCompanyFiles, syncTables, Me)
                ' Read on the same connection before it may be closed; a database that has never
                ' been synchronised yields DateTime.MinValue.
                sync.LastSynchronisationDateInternal = Me.GetLastSynchronisationDate

                If Not Me._ProgressProxy Is Nothing Then
                    sync.ProgressProxy = Me._ProgressProxy
                End If

            Finally
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try

            Return sync
        End Function

        ''' <summary>
        ''' Inserts one row per error, each as its own statement with no transaction, so a failure
        ''' part-way leaves the earlier rows written. Each row is stamped with the local time of its
        ''' insert.
        ''' </summary>
        Public Sub WriteSynchronisationErrorsToDb(ByVal syncErrors As SynchronisationErrorCollection)
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)
            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            Try
                For Each err As SynchronisationError In syncErrors
                    Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand

                    Cmd.CommandType = CommandType.Text
                    Cmd.Parameters.AddWithValue("@CompanyFileID", err.CompanyFileID)
                    Cmd.Parameters.AddWithValue("@TableName", err.TableName)
                    Cmd.Parameters.AddWithValue("@RowID", err.RowID)
                    Cmd.Parameters.AddWithValue("@UniqueID", err.UniqueID)
                    Cmd.Parameters.AddWithValue("@Description", err.Description)
                    Cmd.Parameters.AddWithValue("@Date", DateTime.Now)
                    Cmd.CommandText = String.Format("INSERT INTO {0} " & _
                                                    "(CompanyFileID, TableName, RowID, UniqueID, Description, Date) " & _
                                                    "VALUES (@CompanyFileID, @TableName, @RowID, @UniqueID, @Description, @Date);", _
                                                    Helper.CreateTableString(SynchronisationErrorsTableName, Me.TableSchema, Me._TablePrefix))
                    Cmd.ExecuteNonQuery()
                Next
            Finally
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' TRUNCATE empties the table in one operation but needs ALTER permission and is refused on
        ''' a table referenced by a foreign key. DELETE removes the rows one by one and works where
        ''' TRUNCATE is not allowed.
        ''' </summary>
        Public Sub PurgeSynchronisationErrorsTable(ByVal useTruncateCommand As Boolean)
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)

            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.CommandType = CommandType.Text

                If useTruncateCommand Then
                    Cmd.CommandText = String.Format("TRUNCATE TABLE {0};", Helper.CreateTableString(SynchronisationErrorsTableName, Me._TableSchema, Me._TablePrefix))
                Else
                    Cmd.CommandText = String.Format("DELETE FROM {0};", Helper.CreateTableString(SynchronisationErrorsTableName, Me._TableSchema, Me._TablePrefix))
                End If

                Cmd.ExecuteNonQuery()
            Finally
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Reads the application path setting, whose name is a constant placed directly into the
        ''' SQL text.
        ''' </summary>
        Private Function FetchMyobApplicationPath(ByVal sqlConn As SqlConnection) As String
            Dim ConnectionIsClosed As Boolean = (sqlConn.State = ConnectionState.Closed)

            If ConnectionIsClosed Then
                sqlConn.Open()
            End If

            Dim cmd As New SqlCommand(String.Format("SELECT * FROM {0} WHERE SettingName = '{1}'", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix), MyobApplicationPathDbSettingName), Me._SqlConn)

            Dim sqlDa As New SqlDataAdapter(cmd)
            Dim dt As New DataTable

            Try
                sqlDa.Fill(dt)
            Finally
                If ConnectionIsClosed Then
                    sqlConn.Close()
                End If
            End Try

            ' Exactly one settings row must match; zero or several throw
            ' InvalidOperationException, which names the base table without schema or prefix.
            If Not dt.Rows.Count = 1 Then
                Throw New InvalidOperationException(String.Format("Could not find MYOB Application path in systems setting table '{0}'.", ConsolidationSystemSettingsTableName))
            End If

            Return CType(dt.Rows(0)("SettingValue"), String)
        End Function

        ''' <summary>
        ''' Creates a single SynchronisationCompanyFile object based on the company file set as MasterCompanyFile in the database.
        ''' </summary>
        ''' <remarks>An error will be thrown if a MasterCompanyFile cannot be found in the database, or if more than one company file is set to be the master.</remarks>
        Private Function CreateSynchronisationMasterFile(ByVal myobAppPathAndFileName As String) As ConsolidationCompanyFile
            Dim dAdapter As SqlDataAdapter
            Dim cmd As New SqlCommand(String.Format("SELECT ID, Name, PathAndFilename, UserName, Password FROM {0} WHERE IsMasterFile = 1", Helper.CreateTableString(ConsolidationCompanyFileTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            cmd.CommandType = CommandType.Text
            Dim cfg As MyobFileConnectionProperties
            Dim masterFile As ConsolidationCompanyFile
            Dim encryptedPwd As String

            Dim dtbl As New DataTable
            dAdapter = New SqlDataAdapter(cmd)
            dAdapter.Fill(dtbl)

            If dtbl.Rows.Count = 0 Then
                Throw New MyobImportException("Could not find a master company file in the database.")
            End If

            If dtbl.Rows.Count > 1 Then
                Throw New MyobImportException("More than one company has been set as the master company file in the database.")
            End If

            ' Create the master company file
            cfg = CType(Me.TemplateMyobConfiguration.Clone, MyobFileConnectionProperties)
            ' The master file is opened for write access, overriding the read access set on the
            ' template.
            cfg.AccessType = MyobConnectionAccessTypeEnum.Write
            cfg.Key = Me._DeveloperKey
            cfg.DatafilePathAndFilename = dtbl.Rows(0)("PathAndFilename")
            cfg.Username = CType(dtbl.Rows(0)("UserName"), String)
            cfg.ApplicationPathAndFilename = myobAppPathAndFileName

            ' A null password becomes an empty string. When a decrypter is set, that empty string
            ' is still passed to Decrypt.
            encryptedPwd = CType(IIf(dtbl.Rows(0).IsNull("Password"), String.Empty, dtbl.Rows(0)("Password")), String)
            If Me._Decrypter Is Nothing Then
                cfg.Password = encryptedPwd
            Else
                cfg.Password = Me._Decrypter.Decrypt(encryptedPwd)
            End If

            ' ID must hold an integer value. Name and path go through Convert.ToString, which
            ' turns a null column into an empty string.
            masterFile = New ConsolidationCompanyFile(CType(dtbl.Rows(0)("ID"), Integer), Convert.ToString(dtbl.Rows(0)("Name")), _
                Convert.ToString(dtbl.Rows(0)("PathAndFilename")), New MyobFileConnection(cfg))

            Return masterFile
        End Function

        ''' <summary>
        ''' Creates a collection of SynchronisationCompanyFile objects based on the company files set as not-master (children) in the database.
        ''' </summary>
        Private Function CreateSynchronisationChildrenFileList(ByVal myobAppPathAndFileName As String) As ConsolidationCompanyFileCollection
            Dim dAdapter As SqlDataAdapter
            ' Selecting IsMasterFile = 0 excludes the master and also any row whose flag is null,
            ' so such rows appear in neither list.
            Dim cmd As New SqlCommand(String.Format("SELECT ID, Name, PathAndFilename, UserName, Password FROM {0} WHERE IsMasterFile = 0", Helper.CreateTableString(ConsolidationCompanyFileTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            cmd.CommandType = CommandType.Text

            Dim dtbl As New DataTable
            dAdapter = New SqlDataAdapter(cmd)
            dAdapter.Fill(dtbl)
            ' An empty result gives an empty collection rather than an error, so a synchronisation
            ' with only a master file can be built.
            Dim compColl As New ConsolidationCompanyFileCollection
            For Each row As DataRow In dtbl.Rows
                Dim cfg As MyobFileConnectionProperties = CType(Me.TemplateMyobConfiguration.Clone, MyobFileConnectionProperties)
                cfg.AccessType = MyobConnectionAccessTypeEnum.Write
                cfg.Key = Me.DeveloperKey
                cfg.DatafilePathAndFilename = row("PathAndFilename")
                cfg.Username = CType(row("UserName"), String)
                cfg.ApplicationPathAndFilename = myobAppPathAndFileName

                Dim encryptedPwd As String = CType(IIf(row.IsNull("Password"), String.Empty, row("Password")), String)
                If Me._Decrypter Is Nothing Then
                    cfg.Password = encryptedPwd
                Else
                    cfg.Password = Me._Decrypter.Decrypt(encryptedPwd)
                End If

                compColl.Add(New ConsolidationCompanyFile(CType(row("ID"), Integer), Convert.ToString(row("Name")), _
                    Convert.ToString(row("PathAndFilename")), New MyobFileConnection(cfg)))
            Next

            Return compColl
        End Function

        ''' <summary>
        ''' Each configured name is converted to an enum value. An empty table gives a zero-length
        ''' array, not Nothing.
        ''' </summary>
        Private Function CreateSynchronisationTableList() As SynchronisationTable()
            Dim dAdapter As SqlDataAdapter
            Dim cmd As New SqlCommand(String.Format("SELECT ID, SynchronisationTableName FROM {0}", Helper.CreateTableString(SynchronisationTablesTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            cmd.CommandType = CommandType.Text

            Dim dtbl As New DataTable
            dAdapter = New SqlDataAdapter(cmd)
            dAdapter.Fill(dtbl)

            Dim Coll As New ArrayList
            If Not dtbl.Rows.Count = 0 Then
                For Each row As DataRow In dtbl.Rows
                    Coll.Add(New SynchronisationTable(Me.ConvertStringToSynchronisationTableTypeEnum( _
                        CType(row("SynchronisationTableName"), String))))
                Next
            End If

            ' ArrayList.ToArray with the element type produces a typed SynchronisationTable array,
            ' in the order the rows were read.
            Dim tbls() As SynchronisationTable = CType(Coll.ToArray(GetType(SynchronisationTable)), SynchronisationTable())
            Return tbls
        End Function

        ''' <summary>
        ''' Matches only these five exact names. Any other value, including one with extra spaces,
        ''' throws ArgumentException and so makes CreateSynchronisation fail.
        ''' </summary>
        Private Function ConvertStringToSynchronisationTableTypeEnum(ByVal source As String) As SynchronisationTable.SynchronisationTableTypeEnum
            Select Case source
                Case "Accounts"
                    Return SynchronisationTable.SynchronisationTableTypeEnum.Accounts
                Case "Customers"
                    Return SynchronisationTable.SynchronisationTableTypeEnum.Customers
                Case "Employees"
                    Return SynchronisationTable.SynchronisationTableTypeEnum.Employees
                Case "Jobs"
                    Return SynchronisationTable.SynchronisationTableTypeEnum.Jobs
                Case "Suppliers"
                    Return SynchronisationTable.SynchronisationTableTypeEnum.Suppliers
                Case Else
                    Throw New ArgumentException("Cannot convert '" & source & "' to SynchronisationTableTypeEnum")
            End Select
        End Function

#End Region

#Region " Consolidation Methods "

        ''' <summary>
        ''' Defaults to read-only access to every company file.
        ''' </summary>
        Public Function CreateConsolidation() As ConsolidationSQL
            Return CreateConsolidation(MyobConnectionAccessTypeEnum.Read)
        End Function

        ''' <summary>
        ''' Builds the company-file list and then the table map on the same connection. It passes
        ''' them with the connection, schema and id column to ConsolidationSQL, then copies both
        ''' prefixes onto the new instance.
        ''' </summary>
        Public Function CreateConsolidation(ByVal accessType As MyobConnectionAccessTypeEnum) As ConsolidationSQL
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)

            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            Dim cnsInst As ConsolidationSQL
            Try
                cnsInst = New ConsolidationSQL(Me.CreateConsolidationCompanyFileList(accessType), Me.CreateConsolidationTableList(), Me._CompanyFileIDColumnName, Me._SqlConn, Me._TableSchema)
                cnsInst.TempTablePrefix = Me.TempTablePrefix
                cnsInst.TablePrefix = Me.TablePrefix
            Finally
                ' If this method opened the connection, it closes it again, so in that case
                ' ConsolidationSQL holds a closed connection.
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try

            Return cnsInst
        End Function

        ''' <summary>
        ''' Writes one row per exception, each as its own statement without a transaction. Only the
        ''' first level of InnerException is recorded; anything nested deeper is not stored.
        ''' </summary>
        Public Sub WriteConsolidationExceptionsToDb(ByVal exceptionCollection As ExceptionCollection)
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)

            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            Try
                For Each e As Exception In exceptionCollection
                    Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                    Dim ExceptionMsg As String
                    Dim ExceptionType As String
                    Dim ExceptionStackTrace As String
                    Dim ExceptionSource As String
                    Cmd.CommandType = CommandType.Text

                    ' Each text field starts as an empty string, so a missing message, stack trace
                    ' or source is stored as an empty string. A parameter added with Nothing would
                    ' carry no value and make the command fail, and an exception that was never
                    ' thrown has no stack trace.
                    ExceptionMsg = String.Empty
                    If Not IsNothing(e.Message) Then ExceptionMsg = e.Message

                    ExceptionStackTrace = String.Empty
                    If Not IsNothing(e.StackTrace) Then ExceptionStackTrace = e.StackTrace

                    ExceptionType = String.Empty
                    If Not IsNothing(e.GetType.ToString) Then ExceptionType = e.GetType.ToString

                    ExceptionSource = String.Empty
                    If Not IsNothing(e.Source) Then ExceptionSource = e.Source

                    Cmd.Parameters.AddWithValue("@ExceptionMessage", ExceptionMsg)
                    Cmd.Parameters.AddWithValue("@ExceptionStackTrace", ExceptionStackTrace)
                    Cmd.Parameters.AddWithValue("@ExceptionType", ExceptionType)
                    Cmd.Parameters.AddWithValue("@ExceptionSource", ExceptionSource)
                    Cmd.Parameters.AddWithValue("@Date", DateTime.Now)

                    ' There are two INSERT forms. With an inner exception, all nine columns are
                    ' given values. Without one, the statement leaves out the inner-exception
                    ' columns entirely.
                    If Not IsNothing(e.InnerException) Then
                        Dim InnerExceptionMsg As String = String.Empty
                        Dim InnerExceptionType As String = String.Empty
                        Dim InnerExceptionStackTrace As String = String.Empty
                        Dim InnerExceptionSource As String = String.Empty

                        If Not IsNothing(e.InnerException.Message) Then InnerExceptionMsg = e.InnerException.Message
                        If Not IsNothing(e.InnerException.StackTrace) Then InnerExceptionStackTrace = e.InnerException.StackTrace
                        If Not IsNothing(e.InnerException.GetType.ToString) Then InnerExceptionType = e.InnerException.GetType.ToString
                        If Not IsNothing(e.InnerException.Source) Then InnerExceptionSource = e.InnerException.Source

                        Cmd.Parameters.AddWithValue("@InnerExceptionMessage", InnerExceptionMsg)
                        Cmd.Parameters.AddWithValue("@InnerExceptionStackTrace", InnerExceptionStackTrace)
                        Cmd.Parameters.AddWithValue("@InnerExceptionType", InnerExceptionType)
                        Cmd.Parameters.AddWithValue("@InnerExceptionSource", InnerExceptionSource)
                        Cmd.CommandText = String.Format("INSERT INTO {0} " & _
                                                        "(ExceptionMessage, ExceptionStackTrace, ExceptionType, " & _
                                                        "ExceptionSource, InnerExceptionMessage, InnerExceptionStackTrace, " & _
                                                        "InnerExceptionType, InnerExceptionSource, Date) " & _
                                                        "VALUES (@ExceptionMessage, @ExceptionStackTrace, @ExceptionType, " & _
                                                        "@ExceptionSource, @InnerExceptionMessage, @InnerExceptionStackTrace, " & _
                                                        "@InnerExceptionType, @InnerExceptionSource, @Date)", _
                                                        Helper.CreateTableString(ConsolidationImportExceptionsTableName, Me.TableSchema, Me.TablePrefix))
                    Else
                        Cmd.CommandText = String.Format("INSERT INTO {0} " & _
                                                        "(ExceptionMessage, ExceptionStackTrace, ExceptionType, ExceptionSource, Date) " & _
                                                        "VALUES (@ExceptionMessage, @ExceptionStackTrace, @ExceptionType, @ExceptionSource, @Date)", _
                                                        Helper.CreateTableString(ConsolidationImportExceptionsTableName, Me.TableSchema, Me._TablePrefix))
                    End If

                    Cmd.ExecuteNonQuery()
                Next
            Finally
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Always uses TRUNCATE, unlike PurgeSynchronisationErrorsTable, which can use DELETE
        ''' instead.
        ''' </summary>
        Public Sub PurgeConsolidationExceptionsTable()
            Dim ConnectionIsClosed As Boolean = (Me._SqlConn.State = ConnectionState.Closed)

            If ConnectionIsClosed Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.CommandType = CommandType.Text
                Cmd.CommandText = String.Format("TRUNCATE TABLE {0}", Helper.CreateTableString(ConsolidationImportExceptionsTableName, Me._TableSchema, Me._TablePrefix))
                Cmd.ExecuteNonQuery()
            Finally
                If ConnectionIsClosed Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Marks a company file as both locked and historical by its ID. It does not open the
        ''' connection itself, so the caller must have it open, and must pass the transaction if one
        ''' is pending.
        ''' </summary>
        Public Sub UpdateConsolidationConfiguration(ByVal priorYearFile As ConsolidationCompanyFile, ByVal trans As SqlTransaction)
            Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
            Cmd.Transaction = trans

            Try
                Cmd.CommandType = CommandType.Text

                'Lock the current company file so that importing cannot occur on it.
                Cmd.CommandText = String.Format("UPDATE {0} SET IsLocked = 1, IsHistorical = 1 WHERE ID = @pID", Helper.CreateTableString(ConsolidationCompanyFileTableName, Me._TableSchema, Me._TablePrefix))
                ' Only FileId is used from the file object that is passed in.
                Cmd.Parameters.AddWithValue("@pID", priorYearFile.FileId)
                Cmd.ExecuteNonQuery()
            Finally
                Cmd.Dispose()
            End Try
        End Sub

        Public Sub UpdateConsolidationConfiguration(ByVal priorYearFile As ConsolidationCompanyFile)
            Me.UpdateConsolidationConfiguration(priorYearFile, Nothing)
        End Sub

        ''' <summary>
        ''' LastImported is sent as a DateTime parameter, not formatted text, unlike the dates in
        ''' the settings table.
        ''' </summary>
        Public Sub UpdateLastImportedDate(ByVal companyFile As ConsolidationCompanyFile, ByVal newDate As DateTime, ByVal trans As SqlTransaction)
            Dim bConnIsOpen As Boolean = (Me._SqlConn.State = ConnectionState.Open)
            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.Transaction = trans

                Try
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandText = String.Format("UPDATE {0} SET LastImported = @pLastImported WHERE ID = @pID", Helper.CreateTableString(ConsolidationCompanyFileTableName, Me._TableSchema, Me._TablePrefix))
                    Cmd.Parameters.AddWithValue("@pID", companyFile.FileId)
                    Cmd.Parameters.AddWithValue("@pLastImported", newDate)
                    Cmd.ExecuteNonQuery()
                Finally
                    Cmd.Dispose()
                End Try
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        Public Sub UpdateLastImportedDate(ByVal companyFile As ConsolidationCompanyFile, ByVal newDate As DateTime)
            Me.UpdateLastImportedDate(companyFile, newDate, Nothing)
        End Sub

        ''' <summary>
        ''' Follows the same steps as UpdateLastSynchronisedDate for the LastCompleteRun setting. It
        ''' creates the row inside the same transaction if it is missing, then stores the date as
        ''' culture-formatted text.
        ''' </summary>
        Public Sub UpdateLastCompleteRunDate(ByVal newDate As DateTime, ByVal trans As SqlTransaction)
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            If Not Me.CheckLastCompleteRunDateExists(trans) Then
                Me.CreateLastCompleteRunDateRow(trans)
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.Transaction = trans

                Try
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandText = String.Format("UPDATE {0} SET SettingValue = @pLastCompleteRun WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    Cmd.Parameters.AddWithValue("@pLastCompleteRun", newDate.ToString("yyyy/MM/dd HH:mm:ss"))
                    Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastCompleteRun)
                    Cmd.ExecuteNonQuery()
                Finally
                    Cmd.Dispose()
                End Try
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        Public Sub UpdateLastCompleteRunDate(ByVal newDate As DateTime)
            Me.UpdateLastCompleteRunDate(newDate, Nothing)
        End Sub

        ''' <summary>
        ''' A missing row and a null value both return DateTime.MinValue, and with several rows the
        ''' last one read wins. Convert.ToDateTime parses under the current culture and throws
        ''' FormatException on text it cannot read.
        ''' </summary>
        Public Function GetLastCompleteRun() As DateTime
            Dim Cmd As SqlCommand = New SqlCommand(String.Format("SELECT SettingValue FROM {0} WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastCompleteRun)
            Cmd.CommandType = CommandType.Text
            Dim dtbl As DataTable = New DataTable
            Dim DAdapter As SqlDataAdapter = New SqlDataAdapter(Cmd)
            DAdapter.Fill(dtbl)
            Dim row As DataRow
            Dim lastCompleteRun As DateTime
            For Each row In dtbl.Rows
                If row.IsNull("SettingValue") Then
                    lastCompleteRun = DateTime.MinValue
                Else
                    lastCompleteRun = Convert.ToDateTime(row("SettingValue"))
                End If
            Next

            Return lastCompleteRun
        End Function

        Private Function CheckLastCompleteRunDateExists() As Boolean
            Return Me.CheckLastCompleteRunDateExists(Nothing)
        End Function

        ''' <summary>
        ''' True only when exactly one LastCompleteRun row exists; zero or several rows return
        ''' False.
        ''' </summary>
        Private Function CheckLastCompleteRunDateExists(ByVal trans As SqlTransaction) As Boolean
            Dim bReturn As Boolean = False

            Dim iNumRows As Integer = 0
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.CommandType = CommandType.Text
                Cmd.CommandText = String.Format("SELECT COUNT(SettingName) FROM {0} WHERE SettingName = @pSettingName", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastCompleteRun)
                Cmd.Transaction = trans
                iNumRows = Convert.ToInt32(Cmd.ExecuteScalar())
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
            If iNumRows = 1 Then
                bReturn = True
            End If

            Return bReturn
        End Function

        Private Sub CreateLastCompleteRunDateRow(ByVal trans As SqlTransaction)
            Dim bConnIsOpen As Boolean = Me._SqlConn.State = ConnectionState.Open

            If Not bConnIsOpen Then
                Me._SqlConn.Open()
            End If

            Try
                Dim Cmd As SqlCommand = Me._SqlConn.CreateCommand
                Cmd.Transaction = trans

                Try
                    Cmd.CommandType = CommandType.Text
                    Cmd.CommandText = String.Format("INSERT INTO {0}(SettingName, SettingValue) VALUES (@pSettingName, NULL)", Helper.CreateTableString(ConsolidationSystemSettingsTableName, Me._TableSchema, Me._TablePrefix))
                    Cmd.Parameters.AddWithValue("@pSettingName", SystemSettingNameLastCompleteRun)
                    Cmd.ExecuteNonQuery()
                Finally
                    Cmd.Dispose()
                End Try
            Finally
                If Not bConnIsOpen Then
                    Me._SqlConn.Close()
                End If
            End Try
        End Sub

        Private Sub CreateLastCompleteRunDateRow()
            Me.CreateLastCompleteRunDateRow(Nothing)
        End Sub

        ''' <summary>
        ''' Reads every pair of source table name and database table name. Each pair is added to the
        ''' TableCollection in the order the query returns the rows.
        ''' </summary>
        Private Function CreateConsolidationTableList() As TableCollection
            Dim dAdapter As SqlDataAdapter
            Dim cmd As New SqlCommand(String.Format("SELECT MyobReadTableName, DbTableName FROM {0}", Helper.CreateTableString(ConsolidationImportTable, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            cmd.CommandType = CommandType.Text

            Dim dtbl As New DataTable
            dAdapter = New SqlDataAdapter(cmd)
            dAdapter.Fill(dtbl)
            Dim Coll As New TableCollection
            For Each row As DataRow In dtbl.Rows
                ' CType to String throws on a null column, so both name columns must be filled in
                ' every row.
                Coll.Add(CType(row("MyobReadTableName"), String), CType(row("DbTableName"), String))
            Next

            Return Coll
        End Function

        Private Function CreateConsolidationCompanyFileList() As ConsolidationCompanyFileCollection
            Return CreateConsolidationCompanyFileList(MyobConnectionAccessTypeEnum.Read)
        End Function

        ''' <summary>
        ''' NotSet is rejected before any query runs.
        ''' </summary>
        Private Function CreateConsolidationCompanyFileList(ByVal accessType As MyobConnectionAccessTypeEnum) As ConsolidationCompanyFileCollection
            If accessType = MyobConnectionAccessTypeEnum.NotSet Then Throw New ArgumentException("accessType cannot be 'NotSet'.")

            Dim dAdapter As SqlDataAdapter
            ' The query has no filter, so the master, historical and locked files are all
            ' included.
            Dim cmd As New SqlCommand(String.Format("SELECT ID, Name, PathAndFilename, UserName, Password, LastImported, IsHistorical, IsLocked FROM {0}", Helper.CreateTableString(ConsolidationCompanyFileTableName, Me._TableSchema, Me._TablePrefix)), Me._SqlConn)
            cmd.CommandType = CommandType.Text

            Dim dtbl As New DataTable
            dAdapter = New SqlDataAdapter(cmd)
            dAdapter.Fill(dtbl)

            Dim compColl As New ConsolidationCompanyFileCollection
            For Each row As DataRow In dtbl.Rows
                Dim cfg As MyobFileConnectionProperties = CType(Me.TemplateMyobConfiguration.Clone, MyobFileConnectionProperties)
                cfg.DatafilePathAndFilename = row("PathAndFilename")
                cfg.Username = CType(row("UserName"), String)

                Dim encryptedPwd As String = CType(IIf(row.IsNull("Password"), String.Empty, row("Password")), String)
                If Me._Decrypter Is Nothing Then
                    cfg.Password = encryptedPwd
                Else
                    cfg.Password = Me._Decrypter.Decrypt(encryptedPwd)
                End If

                ' Warnings are suppressed on every file's connection properties, whatever the
                ' access type.
                cfg.SuppressWarnings = MyobConnectionSuppressWarningEnum.True
                cfg.AccessType = accessType
                ' Write access needs the application path, developer key and network protocol. The
                ' path is fetched again for every row, costing one extra query each. Read access
                ' keeps the template's values for these settings.
                If accessType = MyobConnectionAccessTypeEnum.Write Then
                    cfg.ApplicationPathAndFilename = Me.FetchMyobApplicationPath(Me._SqlConn)
                    cfg.Key = Me.DeveloperKey
                    cfg.NetworkProtocol = Me.NetworkProtocol
                End If

                Dim ccf As ConsolidationCompanyFile = New ConsolidationCompanyFile(CType(row("ID"), Integer), Convert.ToString(row("Name")), _
                     Convert.ToString(row("PathAndFilename")), New MyobFileConnection(cfg))

                ' CType to Boolean throws on a null flag, so IsHistorical and IsLocked must be
                ' filled in every row.
                ccf.IsHistorical = CType(row("IsHistorical"), Boolean)
                ccf.IsLocked = CType(row("IsLocked"), Boolean)
                ' A file that has never been imported gets DateTime.MinValue as its last import
                ' time.
                If row.IsNull("LastImported") Then
                    ccf.LastImported = DateTime.MinValue
                Else
                    ccf.LastImported = CType(row("LastImported"), DateTime)
                End If

                compColl.Add(ccf)
            Next

            Return compColl
        End Function

#End Region
    End Class
End Namespace
