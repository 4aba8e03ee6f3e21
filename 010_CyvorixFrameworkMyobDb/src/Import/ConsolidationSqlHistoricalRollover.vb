' Rolls a prior financial year company file over into historical data inside a SQL consolidation
' database, and also declares a typed collection of exceptions. RolloverToHistorical checks both
' files, opens the connections, compares schema versions and financial years, and builds the
' parent/child mapping that CheckMapping, FindMapping and the search builders then read. It
' imports the new-year file and then the prior-year file through the shared ConsolidationSQL
' object. Inside one transaction, RemoveDataFromPriorYear deletes the prior-year rows that the new
' file also holds, and the prior file is then flagged as locked and historical. The mapping must
' be built before any table lookup, and both imports must finish before any deletion.
Imports Cyvorix.Framework.ProgressProxy

Namespace Import
Public Class ConsolidationSqlHistoricalRollover

    ''' <summary>
    ''' The shared consolidation engine. Its Source list, Tables, Target connection, Lock,
    ''' SqlSchema, TablePrefix and company file column name drive every import, delete and search
    ''' command built here.
    ''' </summary>
    Private _Consolidation As ConsolidationSQL
    ''' <summary>
    ''' Filled in RolloverToHistorical from the new file's schema version before CheckMapping runs.
    ''' FindMapping loops over it, so neither may be called before that assignment.
    ''' </summary>
    Private _Mapping() As ParentChildMapping
    Private _Progress As Cyvorix.Framework.ProgressProxy.ProgressProxy
    Private _Logger As log4net.ILog
    Private _Lock As Guid

    ''' <summary>
    ''' All three timeouts default to 90 seconds. The constructor pushes them into _Consolidation,
    ''' so a caller that never sets them still gets 90 on both sides.
    ''' </summary>
    Private _CommandTimeoutBulkInsert As Integer = 90
    Private _CommandTimeoutInsert As Integer = 90
    Private _CommandTimeoutDelete As Integer = 90

    ''' <summary>
    ''' Gets/sets the time waited before terminating the attempt to execute the bulk insert command (in seconds).
    ''' Issuing SqlCommand.CancelCommand does not cancel nicely and will almost definately break something
    ''' so only use in emergency.
    ''' </summary>
    Public Property CommandTimeoutBulkInsert() As Integer
        Get
            Return _CommandTimeoutBulkInsert
        End Get
        Set(ByVal value As Integer)
            _CommandTimeoutBulkInsert = value
            ' Forwarded because the bulk insert runs inside _Consolidation. The local field only
            ' backs the getter. The two setters below follow the same pattern.
            _Consolidation.CommandTimeoutBulkInsert = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/sets the time waited before terminating the attempt to execute the insert command (in seconds).
    ''' Issuing SqlCommand.CancelCommand does not cancel nicely and will almost definately break something
    ''' so only use in emergency.
    ''' </summary>
    Public Property CommandTimeoutInsert() As Integer
        Get
            Return _CommandTimeoutInsert
        End Get
        Set(ByVal value As Integer)
            _CommandTimeoutInsert = value
            _Consolidation.CommandTimeoutInsert = value
        End Set
    End Property

    ''' <summary>
    ''' Gets/sets the time waited before terminating the attempt to execute the delete command (in seconds).
    ''' Issuing SqlCommand.CancelCommand does not cancel nicely and will almost definately break something
    ''' so only use in emergency.
    ''' </summary>
    Public Property CommandTimeoutDelete() As Integer
        Get
            Return _CommandTimeoutDelete
        End Get
        Set(ByVal value As Integer)
            _CommandTimeoutDelete = value
            _Consolidation.CommandTimeoutDelete = value
        End Set
    End Property

    ''' <summary>
    ''' Gets / sets the progress class. This can be used to display some indication of consolidation status back to the user interface.
    ''' </summary>
    Public Property Progress() As Cyvorix.Framework.ProgressProxy.ProgressProxy
        Get
            Return _Progress
        End Get
        Set(ByVal Value As Cyvorix.Framework.ProgressProxy.ProgressProxy)
            _Progress = Value
        End Set
    End Property

    ''' <summary>
    ''' Tries to initialise Log4Net
    ''' </summary>
    Shared Sub New()
        ' Runs once, before the first use of the type, so log4net is configured before the
        ' constructor fetches its logger.
        Dim initLog4net As New InitialiseLog4net()
        initLog4net.Initialise()
    End Sub

    ''' <summary>
    ''' Creates a new instance of ConsolidationSqlHistoricalRollover. 
    ''' </summary>
    Public Sub New(ByVal consolidationForAllFiles As ConsolidationSQL)
        ' The caller's object is stored and changed in place. Its timeouts are overwritten with
        ' this class's current values, and its Source list is cleared and refilled during
        ' rollover.
        _Consolidation = consolidationForAllFiles
        _Consolidation.CommandTimeoutBulkInsert = _CommandTimeoutBulkInsert
        _Consolidation.CommandTimeoutInsert = _CommandTimeoutInsert
        _Consolidation.CommandTimeoutDelete = _CommandTimeoutDelete
        _Logger = log4net.LogManager.GetLogger("Cyvorix.Framework.MyobDb.Import")
    End Sub

    ''' <summary>
    ''' Rolls each table over to a historical dataset.
    ''' </summary>
    ''' <param name="newFinancialYearFile">The new financial year file. Must not be Nothing.</param>
    ''' <param name="priorYearFile">The prior year file. Must not be Nothing.</param>
    Public Sub RolloverToHistorical(ByVal newFinancialYearFile As ConsolidationCompanyFile, ByVal priorYearFile As ConsolidationCompanyFile)
        ' Every check up to the lock-file probes runs before any connection is opened or any data
        ' is changed. A rejected call therefore leaves both files and the database as they were.
        If newFinancialYearFile Is Nothing Then _
            Throw New ArgumentNullException("newFinancialYearFile")
        If priorYearFile Is Nothing Then _
            Throw New ArgumentNullException("priorYearFile")
        ' The comparison is on the exact type, so even a subclass of MyobFileConnection is
        ' rejected. The lock-file probe below casts to that exact type.
        If Not newFinancialYearFile.MyobCompanyFileConnection.GetType() Is GetType(Connection.MyobFileConnection) Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This is not an MyobFileConnection, actual type: {1}.", newFinancialYearFile.MyobCompanyFileConnection.ConnectionProperties.Name, newFinancialYearFile.MyobCompanyFileConnection.GetType().Name), "newFinancialYearFile")
        If Not priorYearFile.MyobCompanyFileConnection.GetType() Is GetType(Connection.MyobFileConnection) Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This is not an MyobFileConnection, actual type: {1}.", priorYearFile.MyobCompanyFileConnection.ConnectionProperties.Name, priorYearFile.MyobCompanyFileConnection.GetType().Name), "priorYearFile")
        ' Only emptiness is checked here. Whether the lock is really held in the database is
        ' confirmed later by CheckLockForImport, once Target is open.
        If _Consolidation.Lock.Equals(Guid.Empty) Then _
            Throw New ArgumentException("A lock must be aquired by ConsolidationDataAccess.AquireLockForImport() and set on Consolidation.Lock. It cannot be Guid.Empty")
        ' With equal IDs, the search queries would join a file's rows to themselves. Every row
        ' would then match, and all of that file's rows would be deleted.
        If newFinancialYearFile.FileId = priorYearFile.FileId Then _
            Throw New ArgumentException("newFinancialYearFile and priorYearFile have the same file Id in the database. You must choose different files.")
        If newFinancialYearFile.IsLocked Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This file has already been locked for imports.", newFinancialYearFile.MyobCompanyFileConnection.ConnectionProperties.Name), "newFinancialYearFile")
        If priorYearFile.IsLocked Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This file has already been locked for imports.", priorYearFile.MyobCompanyFileConnection.ConnectionProperties.Name), "priorYearFile")
        ' TRUNCATE removes every row of a table whatever file it belongs to. The two Delete passes
        ' below could then not keep both years side by side.
        If _Consolidation.UseTruncateToClearTables Then _
            Throw New ArgumentException("Unable to do historical rollover: the consolidation object is using TRUNCATE to delete tables, this will cause prior year data to be lost during rollover.")

        ' Load reads the company file's lock file. IsLoaded being True is taken to mean another
        ' user has the file open, and the rollover stops before anything is opened.
        Dim lockFile As Connection.MyobLockFile = New Connection.MyobLockFile(DirectCast(newFinancialYearFile.MyobCompanyFileConnection, Connection.MyobFileConnection))
        lockFile.Load()
        If lockFile.IsLoaded Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This file is currently already open by another user.", newFinancialYearFile.MyobCompanyFileConnection.ConnectionProperties.Name), "newFinancialYearFile")

        lockFile = New Connection.MyobLockFile(DirectCast(priorYearFile.MyobCompanyFileConnection, Connection.MyobFileConnection))
        lockFile.Load()
        If lockFile.IsLoaded Then _
            Throw New ArgumentException(String.Format("Unable to rollover {0}. This file is currently already open by another user.", priorYearFile.MyobCompanyFileConnection.ConnectionProperties.Name), "priorYearFile")

        ' The connection states are captured before opening anything. The Finally block then
        ' closes only the connections this method opened and leaves those the caller had open
        ' untouched.
        Dim newYearWasOpened As Boolean = (newFinancialYearFile.MyobCompanyFileConnection.State = ConnectionState.Open)
        Dim priorYearWasOpened As Boolean = (priorYearFile.MyobCompanyFileConnection.State = ConnectionState.Open)
        Dim targetWasOpened As Boolean = (_Consolidation.Target.State = ConnectionState.Open)

        Try
            If Not newYearWasOpened Then newFinancialYearFile.MyobCompanyFileConnection.Open()
            If Not priorYearWasOpened Then priorYearFile.MyobCompanyFileConnection.Open()
            If Not targetWasOpened Then _Consolidation.Target.Open()
            ' The versions must match because a single mapping, built from the new file's version,
            ' is applied to tables from both files.
            If Not newFinancialYearFile.MyobCompanyFileConnection.SchemaVersion = priorYearFile.MyobCompanyFileConnection.SchemaVersion Then _
                Throw New InvalidOperationException(String.Format("Unable to do historical rollover: company file schemas are different, new = {1}, current = {0}. You must upgrade your prior year files before they can be imported.", newFinancialYearFile.MyobCompanyFileConnection.SchemaVersion, priorYearFile.MyobCompanyFileConnection.SchemaVersion))
            ' The new file's year must be exactly the prior year plus one. For example, 11 after
            ' 10 passes, while 12 after 10, or 10 after 11, throws.
            If Not newFinancialYearFile.MyobCompanyFileConnection.CompanyFileInfo.CurrentFinancialYear = priorYearFile.MyobCompanyFileConnection.CompanyFileInfo.CurrentFinancialYear + 1 Then _
                Throw New InvalidOperationException(String.Format("Unable to do historical rollover: company file financial years are not correct. New financial year = {0}, prior financial year = {1}.", newFinancialYearFile.MyobCompanyFileConnection.CompanyFileInfo.CurrentFinancialYear, priorYearFile.MyobCompanyFileConnection.CompanyFileInfo.CurrentFinancialYear))
            ' CheckMapping throws if any consolidation table has no mapping, or if a child table's
            ' parent is missing from the table list. It runs before the imports, so a bad table
            ' list changes no data.
            _Mapping = ParentChildTableMapping.CreateParentChildTableMapping(newFinancialYearFile.MyobCompanyFileConnection.SchemaVersion)
            Me.CheckMapping(_Consolidation.Tables)

            ' A separate data-access object on the same Target, schema and prefix. It confirms the
            ' lock now and later writes the prior file's configuration inside the rollover
            ' transaction.
            Dim acquireLock As New ConsolidationDataAccess(_Consolidation.Target)
            acquireLock.TableSchema = _Consolidation.SqlSchema
            acquireLock.TablePrefix = _Consolidation.TablePrefix
            If Not acquireLock.CheckLockForImport(_Consolidation.Lock) Then _
                Throw New Common.MyobImportLockException("Unable to do historical rollover: lock was not established on the database correctly. You must call ConsolidationDataAccess.AquireLockForImport() to correctly aquire a lock.")

            _Logger.InfoFormat("Beginning end of financial year rollover for '{0}' -> '{1}'.", priorYearFile.MyobCompanyFileConnection.ConnectionProperties.Name, newFinancialYearFile.MyobCompanyFileConnection.ConnectionProperties.Name)

            'import both files into the one database
            'This MUST be done before purging so that TempRowID values are not duplicated in SQL
            _Logger.Debug("Import data for new financial year file.")
            ' Clearing Source before each Add means Delete and Import act on one file per pass.
            ' The new year goes first and the prior year second.
            _Consolidation.Source.Clear()
            _Consolidation.Source.Add(newFinancialYearFile)
            _Consolidation.Delete()
            _Consolidation.Import()

            _Logger.Debug("Import data for prior financial year file.")
            _Consolidation.Source.Clear()
            _Consolidation.Source.Add(priorYearFile)
            _Consolidation.Delete()
            _Consolidation.Import()

            ' The searches and deletes all run in this transaction, and RepeatableRead keeps the
            ' rows the searches read from changing until the commit. The two imports above run
            ' before the transaction starts, so a rollback keeps both years' imported data and
            ' undoes only the deletions and the configuration update.
            Dim rolloverTrans As SqlClient.SqlTransaction = _Consolidation.Target.BeginTransaction(IsolationLevel.RepeatableRead)
            Try
                'remove data from prior file that is present in the new file
                _Logger.Debug("Remove data from prior year that is present in new file (this data may change in the future).")
                ' The total is the number of tables, because RemoveDataFromPriorYear calls Step
                ' once per table.
                Dim deleteProgress As New BoundedProgressStatus(Progress, "Deleting non-archived data from prior year company file.", _Consolidation.Tables.Count, 0)
                If Not IsNothing(Progress) Then
                    Progress.Register(deleteProgress)
                End If
                Try
                    Me.RemoveDataFromPriorYear(newFinancialYearFile, priorYearFile, deleteProgress, rolloverTrans)
                Finally
                    If Not IsNothing(_Progress) Then
                        _Progress.Complete(deleteProgress)
                    End If
                End Try

                'flag prior year file as locked and historical
                acquireLock.UpdateConsolidationConfiguration(priorYearFile, rolloverTrans)

                ' These flags are set on the in-memory object after the configuration update
                ' succeeds, just before the commit.
                priorYearFile.IsLocked = True
                priorYearFile.IsHistorical = True
                rolloverTrans.Commit()
            Catch ex As Exception
                ' A transaction that is no longer usable reports Nothing for Connection, and
                ' calling Rollback on it would throw and hide the original exception. Throw then
                ' rethrows the original error with its stack trace intact.
                If Not IsNothing(rolloverTrans) AndAlso Not IsNothing(rolloverTrans.Connection) Then rolloverTrans.Rollback()
                Throw
            End Try

            _Logger.Info("Successfully completed end of financial year rollover.")
        Finally
            ' Each connection is closed only if this method opened it and it is still open,
            ' whether the rollover succeeded or failed.
            If Not newYearWasOpened AndAlso newFinancialYearFile.MyobCompanyFileConnection.State = ConnectionState.Open Then newFinancialYearFile.MyobCompanyFileConnection.Close()
            If Not priorYearWasOpened AndAlso priorYearFile.MyobCompanyFileConnection.State = ConnectionState.Open Then priorYearFile.MyobCompanyFileConnection.Close()
            If Not targetWasOpened AndAlso _Consolidation.Target.State = ConnectionState.Open Then _Consolidation.Target.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Removes child table data from the prior year file that exists in the new file (in archived form).
    ''' </summary>
    ''' <param name="newFinancialYearFile">The "new" prior year file.</param>
    ''' <param name="priorYearFile">The "old" prior year file.</param>
    ''' <param name="trans">A sql transaction.</param>
    Private Sub RemoveDataFromPriorYear(ByVal newFinancialYearFile As ConsolidationCompanyFile, ByVal priorYearFile As ConsolidationCompanyFile, ByVal deleteProgress As BoundedProgressStatus, ByVal trans As SqlClient.SqlTransaction)
        'for each parent/child table in the consolidation, check if the prior has archived data in the new file.
        For Each table As Table In _Consolidation.Tables
            ' Each table in _Consolidation.Tables gets one search and then one delete per key
            ' found. Progress steps once at the end of each table.
            deleteProgress.Status = "Deleting non-archived prior year data for table " & table.DbTableName
            'build and run a search command that will find all pk's for archived rows
            Dim searchResults As Data.DataTable = New Data.DataTable()
            ' Returns the prior-year primary keys to remove, always in column 0. The parent or
            ' child form of the query is chosen from the table's mapping.
            Dim searchCmd As SqlClient.SqlCommand = Me.CreateRolloverSearchCommand(table, newFinancialYearFile, priorYearFile)
            _Logger.Debug("Search command: " & searchCmd.CommandText.Replace(Environment.NewLine, " "))
            ' A command on a connection with a pending transaction must be given that transaction,
            ' or executing it throws. The same applies to the delete command below.
            searchCmd.Transaction = trans
            Using searchCmd
                Using adp As New SqlClient.SqlDataAdapter(searchCmd)
                    adp.Fill(searchResults)
                End Using
            End Using
            _Logger.DebugFormat("Found {0} rows to delete from table '{1}'. Beginning deletion.", searchResults.Rows.Count, Helper.CreateTableString(table.DbTableName, _Consolidation.SqlSchema, _Consolidation.TablePrefix))


            'now delete from the table everything found above
            Dim deleteCmd As SqlClient.SqlCommand = _Consolidation.Target.CreateCommand()
            deleteCmd.CommandType = CommandType.Text
            ' Each delete is limited to the prior file's ID, so the new-year row with the same key
            ' stays. The key column name comes from the search result's first column, which the
            ' query aliases to the table's primary key name.
            deleteCmd.CommandText = String.Format("DELETE FROM {0} WHERE [{1}] = @pCompanyFileID AND [{2}] = @pID", _
                                                  Helper.CreateTableString(table.DbTableName, _Consolidation.SqlSchema, _Consolidation.TablePrefix), _
                                                  _Consolidation.CompanyFileIDColumnName, searchResults.Columns(0).ColumnName)
            deleteCmd.Transaction = trans
            deleteCmd.Parameters.AddWithValue("@pCompanyFileID", priorYearFile.FileId)
            ' The @pID type is taken from the first key's runtime type: Integer maps to Int,
            ' String maps to NVarChar, and anything else throws. With no rows, @pID is never
            ' added, and the loop below does not run.
            If searchResults.Rows.Count > 0 Then
                If searchResults.Rows(0)(0).GetType() Is GetType(Integer) Then
                    deleteCmd.Parameters.Add("@pID", SqlDbType.Int)
                ElseIf searchResults.Rows(0)(0).GetType() Is GetType(String) Then
                    deleteCmd.Parameters.Add("@pID", SqlDbType.NVarChar)
                Else
                    Throw New ArgumentException(String.Format("Unexpected primary key datatype in table '{0}': {1}.", table.MyobTableName, searchResults.Rows(0)(0).GetType().Name))
                End If
            End If
            Using deleteCmd
                For Each r As DataRow In searchResults.Rows
                    ' The command is reused with only the key changing. For example, keys 5, 9 and
                    ' 12 give three ExecuteNonQuery calls, each removing the prior file's row with
                    ' that key.
                    deleteCmd.Parameters("@pID").Value = r(0)
                    deleteCmd.ExecuteNonQuery()
                Next
            End Using
            _Logger.DebugFormat("Finished deleting for table '{0}'", Helper.CreateTableString(table.DbTableName, _Consolidation.SqlSchema, _Consolidation.TablePrefix))
            deleteProgress.Step()
        Next
    End Sub

    ''' <summary>
    ''' Creates a search command for all archived data in the prior year file.
    ''' </summary>
    ''' <param name="table">The table that the mapping and file relate to.</param>
    ''' <remarks>This command returns a list of archived pk's.</remarks>
    Private Function CreateRolloverSearchCommand(ByVal table As Table, ByVal newFinancialYearFile As ConsolidationCompanyFile, ByVal priorYearFile As ConsolidationCompanyFile) As SqlClient.SqlCommand
        ' The mapping lookup was already checked by CheckMapping, so the throw here only fires if
        ' the table list changed after that check. Tables with a parent use the child query, and
        ' all others use the parent query.
        Dim mapping As ParentChildMapping = Me.FindMapping(table)
        If mapping Is Nothing Then Throw New ApplicationException(String.Format("Unable to find Myob table named '{0}' in list of mapping tables.", table.MyobTableName))
        If mapping.HasParent Then
            Return Me.CreateRolloverSearchCommand_ChildTable(table, mapping, newFinancialYearFile, priorYearFile)
        Else
            Return Me.CreateRolloverSearchCommand_ParentTable(table, mapping, newFinancialYearFile, priorYearFile)
        End If
    End Function

    Private Function CreateRolloverSearchCommand_ParentTable(ByVal table As Table, ByVal mapping As ParentChildMapping, ByVal newFinancialYearFile As ConsolidationCompanyFile, ByVal priorYearFile As ConsolidationCompanyFile) As SqlClient.SqlCommand
        Dim rolloverSearchCommand As SqlClient.SqlCommand = _Consolidation.Target.CreateCommand()
        rolloverSearchCommand.CommandType = CommandType.Text
        ' Self-joins the table on its primary key, pairing the new-year rows with the prior-year
        ' rows. It returns the prior keys that also exist in the new file. For example, if new
        ' holds keys 1 and 2 and prior holds 1, 2 and 3, it returns 1 and 2, and row 3 stays as
        ' history.
        rolloverSearchCommand.CommandText = String.Format("SELECT     {3}_Prior.{6} AS {6} {0}" & _
                                                          "FROM         {4} AS {3}_New INNER JOIN {0}" & _
                                                          "{4} AS {3}_Prior ON {3}_New.{6} = {3}_Prior.{6} {0}" & _
                                                          "WHERE     ({3}_New.{5} = {1}) AND ({3}_Prior.{5} = {2})", _
                                                          Environment.NewLine, _
                                                          "@pNewCompanyFileID", _
                                                          "@pPriorCompanyFileID", _
                                                          table.MyobTableName, _
                                                          Helper.CreateTableString(table.DbTableName, _Consolidation.SqlSchema, _Consolidation.TablePrefix), _
                                                          _Consolidation.CompanyFileIDColumnName, _
                                                          mapping.MyobTablePkColumnName)
        ' The parameter names must match the literal names substituted into placeholders {1} and
        ' {2} above.
        rolloverSearchCommand.Parameters.AddWithValue("@pNewCompanyFileID", newFinancialYearFile.FileId)
        rolloverSearchCommand.Parameters.AddWithValue("@pPriorCompanyFileID", priorYearFile.FileId)

        Return rolloverSearchCommand
    End Function

    Private Function CreateRolloverSearchCommand_ChildTable(ByVal table As Table, ByVal mapping As ParentChildMapping, ByVal newFinancialYearFile As ConsolidationCompanyFile, ByVal priorYearFile As ConsolidationCompanyFile) As SqlClient.SqlCommand
        Dim rolloverSearchCommand As SqlClient.SqlCommand = _Consolidation.Target.CreateCommand()
        ' The child query joins the prior-year child rows to the new-year rows of the parent table
        ' on the foreign key column name, using that same name on both tables. It returns the keys
        ' of the prior-year children whose parent key value also appears in the new file's parent
        ' table.
        rolloverSearchCommand.CommandType = CommandType.Text
        'This query is select child records from the prior year company file which have a parent in the new financial year company file.
        rolloverSearchCommand.CommandText = String.Format("SELECT     {3}_Prior.{8} AS {8} {0}" & _
                                                          "FROM         {5} AS {3}_Prior INNER JOIN {0}" & _
                                                          "                      {6} AS {4}_New ON {3}_Prior.{9} = {4}_New.{9} {0}" & _
                                                          "WHERE     ({4}_New.{7} = {1}) AND ({3}_Prior.{7} = {2})", _
                                                          Environment.NewLine, _
                                                          "@pNewCompanyFileID", _
                                                          "@pPriorCompanyFileID", _
                                                          table.MyobTableName, _
                                                          mapping.MyobParentName, _
                                                          Helper.CreateTableString(table.DbTableName, _Consolidation.SqlSchema, _Consolidation.TablePrefix), _
                                                          Helper.CreateTableString(mapping.MyobParentName, _Consolidation.SqlSchema, _Consolidation.TablePrefix), _
                                                          _Consolidation.CompanyFileIDColumnName, _
                                                          mapping.MyobTablePkColumnName, _
                                                          mapping.MyobTableForeignKeyColumnName)
        rolloverSearchCommand.Parameters.AddWithValue("@pNewCompanyFileID", newFinancialYearFile.FileId)
        rolloverSearchCommand.Parameters.AddWithValue("@pPriorCompanyFileID", priorYearFile.FileId)
        Return rolloverSearchCommand
    End Function

    ''' <summary>
    ''' Linear search that compares names case-insensitively through ToUpper and returns the first
    ''' match. It returns Nothing when no mapping has the table's MYOB name.
    ''' </summary>
    Private Function FindMapping(ByVal table As Table) As ParentChildMapping
        Dim m As ParentChildMapping
        For i As Integer = 0 To _Mapping.Length - 1
            m = _Mapping(i)
            If m.MyobTableName.ToUpper() = table.MyobTableName.ToUpper() Then
                Return m
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Ensures child tables have their parents.
    ''' </summary>
    Private Sub CheckMapping(ByVal tables As TableCollection)
        ' Each table must have a mapping, and each child table's parent must also be in the list.
        ' The child query joins to the parent's table, so the parent must be present.
        For Each t As Table In tables
            Dim m As ParentChildMapping = FindMapping(t)
            If m Is Nothing Then Throw New ApplicationException(String.Format("Unable to find Myob table named '{0}' in list of mapping tables.", t.MyobTableName))
            If m.HasParent Then
                If Me.FindTable(tables, m.MyobParentName) Is Nothing Then _
                    Throw New Common.MyobHistoricalParentChildException(String.Format("Unable to rollover company file: there is a child table '{0}' with no parent ({1}) in the table list. To include the child table you must also include the parent.", m.MyobTableName, m.MyobParentName))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares names case-insensitively through ToUpper and returns the first match, or Nothing if
    ''' no table has that name.
    ''' </summary>
    Private Function FindTable(ByVal tables As TableCollection, ByVal myobTableName As String) As Table
        For Each t As Table In tables
            If t.MyobTableName.ToUpper() = myobTableName.ToUpper() Then Return t
        Next
        Return Nothing
    End Function

End Class


''' <summary>
''' Strongly typed wrapper over CollectionBase's inner List. It casts to Exception on reads and
''' accepts only Exception from its public add and insert methods.
''' </summary>
Public Class ExceptionCollection
    Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As Exception
        Get
            Return CType(List(index), Exception)
        End Get
        Set(ByVal Value As Exception)
            List(index) = Value
        End Set
    End Property

    Public Sub Add(ByVal ex As Exception)
        List.Add(ex)
    End Sub

    Public Sub Add(ByVal exCollection As ExceptionCollection)
        ' Appends the other collection's items in their enumeration order. Duplicates are kept.
        For Each ex As Exception In exCollection
            List.Add(ex)
        Next
    End Sub

    Public Function Contains(ByVal ex As Exception) As Boolean
        Return List.Contains(ex)
    End Function

    Public Function IndexOf(ByVal ex As Exception) As Integer
        Return List.IndexOf(ex)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal ex As Exception)
        List.Insert(index, ex)
    End Sub

    Public Sub Remove(ByVal ex As Exception)
        ' Membership is checked first, so a missing item raises this collection's own
        ' ArgumentException message.
        If List.Contains(ex) Then
            List.Remove(ex)
        Else
            Throw New ArgumentException("Could not find item to remove in exception collection.")
        End If
    End Sub

End Class
End Namespace
