#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
Imports IO = System.IO
Imports System.text
Imports System.text.regularExpressions
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.ProgressProxy

#End Region

Namespace Import

    ''' <summary>
    ''' Imports all of the tables in the collection into a database.
    ''' </summary>
    ''' <remarks>
    ''' When connectln to a SQL Server database with different collations
    ''' sometimes issues can arise with perfect matches with character
    ''' case. This can cause problems when bulk inserting data.  To
    ''' prevent this, a method to resolve the validity of the DbColumnNames
    ''' of a table against the actual field names can be set in the Table.ValidateTable
    ''' on the Tabes in this import manager.  It is recommended that if your
    ''' SQL Server instance is not case sensitive that you use this method
    ''' to prevent errors.
    ''' </remarks>
    Public Class ImportToSQL
        Inherits ImportBase
        Implements IDisposable

#Region "Properties & Fields"

#Region "Enums"

        ''' <summary>
        ''' Possible methods of the Importer sending data into SQL.
        ''' </summary>
        Public Enum SqlImportMethod
            ''' <summary>
            ''' None is rejected by Import and ImportToTempTables before any connection is opened.
            ''' Each of the other three values selects one Do* method, used for every table.
            ''' </summary>
            None
            Insert
            BulkInsert
            BulkCopy
        End Enum

        ''' <summary>
        ''' Sets how CopyTemporaryTablesToLiveTables groups its work. PerImport wraps every table in
        ''' one transaction; PerFile commits after each table, so a failure under PerFile leaves the
        ''' earlier tables already replaced.
        ''' </summary>
        Public Enum TransactionLevel
            PerFile
            PerImport
        End Enum

#End Region

#Region " Fields "

        Protected _CurrentImportTable As DataTable = New DataTable
        Protected _sqlSchema As String = String.Empty
        Protected _tablePrefix As String = String.Empty

#End Region

#Region " Constants "

        Private Const _ImportProgressAmount As Integer = 2
        ''' <summary>
        ''' Text that comes just before the row number in SQL Server bulk-load error messages.
        ''' ParseBulkExceptionRowNumbers reads the digits that follow it.
        ''' </summary>
        Private Const BulkInsertParseMessage As String = " for row "

#End Region

#Region " Properties "

        ''' <summary>
        ''' Schema handed to Helper.CreateTableString for every table name this class writes into
        ''' SQL text.
        ''' </summary>
        Public Property SqlSchema() As String
            Get
                Return _sqlSchema
            End Get
            Set(ByVal value As String)
                _sqlSchema = value
            End Set
        End Property

        ''' <summary>
        ''' When False, the Insert and BulkInsert paths skip rows for which Helper.IsRowBlankCard is
        ''' true and log a warning for each. The BulkCopy path does not consult this setting.
        ''' </summary>
        Protected _ImportBlankCards As Boolean = True
        Public Property ImportBlankCards() As Boolean
            Get
                Return _ImportBlankCards
            End Get
            Set(ByVal value As Boolean)
                _ImportBlankCards = value
            End Set
        End Property

        Public Property TablePrefix() As String
            Get
                Return _tablePrefix
            End Get
            Set(ByVal value As String)
                _tablePrefix = value
            End Set
        End Property

        ''' <summary>
        ''' Sent as MAXERRORS in the BULK INSERT statement.
        ''' </summary>
        Protected _MaxBulkInsertErrors As Integer = 5
        Public Property MaxBulkInsertErrors() As Integer
            Get
                Return _MaxBulkInsertErrors
            End Get
            Set(ByVal value As Integer)
                _MaxBulkInsertErrors = value
            End Set
        End Property

#Region " BulkInsert Properties "

        ''' <summary>
        ''' Defaults to a GUID-named file in the local application data folder, so two importer
        ''' instances never share a file. BULK INSERT opens this path from the SQL Server process,
        ''' so the server must be able to reach and read it, not only this machine.
        ''' </summary>
        Protected _BulkInsertFilePath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & IO.Path.DirectorySeparatorChar & GetTempFileName("txt")
        Public Property BulkInsertFilePath() As String
            Get
                Return _BulkInsertFilePath
            End Get
            Set(ByVal value As String)
                _BulkInsertFilePath = value
            End Set
        End Property

#End Region

#Region "Command Properties"

        ''' <summary>
        ''' In seconds, as with SqlCommand.CommandTimeout: 5 * 60 gives 300 seconds. Used for both
        ''' BULK INSERT and SqlBulkCopy.
        ''' </summary>
        Protected _CommandTimeoutBulkInsert As Integer = 5 * 60
        Public Property CommandTimeoutBulkInsert() As Integer
            Get
                Return _CommandTimeoutBulkInsert
            End Get
            Set(ByVal value As Integer)
                _CommandTimeoutBulkInsert = value
            End Set
        End Property

        ''' <summary>
        ''' Also applies to TRUNCATE commands.
        ''' </summary>
        Protected _CommandTimeoutDelete As Integer = 40
        Public Property CommandTimeoutDelete() As Integer
            Get
                Return _CommandTimeoutDelete
            End Get
            Set(ByVal value As Integer)
                _CommandTimeoutDelete = value
            End Set
        End Property

        ''' <summary>
        ''' Applies to the temp-to-live copy command. DoNormalInsert builds its own command and does
        ''' not set a timeout on it.
        ''' </summary>
        Protected _CommandTimeoutInsert As Integer = 40
        Public Property CommandTimeoutInsert() As Integer
            Get
                Return _CommandTimeoutInsert
            End Get
            Set(ByVal value As Integer)
                _CommandTimeoutInsert = value
            End Set
        End Property

        ''' <summary>
        ''' An empty prefix makes Import write straight into the live tables and skip the
        ''' temp-to-live stage. It also turns CopyTemporaryTablesToLiveTables into a no-op.
        ''' </summary>
        Protected _TempTablePrefix As String = "Temp_"
        Public Property TempTablePrefix() As String
            Get
                Return _TempTablePrefix
            End Get
            Set(ByVal value As String)
                _TempTablePrefix = value
            End Set
        End Property

        ''' <summary>
        ''' List to store ExceptionCollection that have been encountered using Sql connection
        ''' </summary>
        ''' <remarks></remarks>
        Protected _ExceptionCollection As ExceptionCollection = New ExceptionCollection
        ''' <summary>
        ''' Collects errors that do not stop a run: bulk-load conversion errors and SqlExceptions
        ''' from PurgeTemporaryTables. Cleared at the start of Import and ImportToTempTables.
        ''' </summary>
        Public ReadOnly Property ExceptionCollection() As ExceptionCollection
            Get
                Return _ExceptionCollection
            End Get
        End Property

        Protected _TargetSqlCommand As SqlCommand
        ''' <summary>
        ''' A single SqlCommand, created on first use and returned by every Create*Command method. A
        ''' command obtained from one of them is changed by the next call, so the caller must finish
        ''' with it before asking for another.
        ''' </summary>
        Private ReadOnly Property TargetSqlCommand() As SqlCommand
            Get
                If IsNothing(_TargetSqlCommand) Then _TargetSqlCommand = TargetStronglyTyped.CreateCommand
                Return _TargetSqlCommand
            End Get
        End Property

#End Region

        Protected _ImportMethod As SqlImportMethod = SqlImportMethod.Insert
        Public Property ImportMethod() As SqlImportMethod
            Get
                Return _ImportMethod
            End Get
            Set(ByVal value As SqlImportMethod)
                _ImportMethod = value
            End Set
        End Property

        ''' <summary>
        ''' TRUNCATE TABLE fails on a table referenced by a foreign key or used in replication. Set
        ''' this to False to clear with DELETE instead.
        ''' </summary>
        Protected _UseTruncateToClearTables As Boolean = True
        Public Property UseTruncateToClearTables() As Boolean
            Get
                Return _UseTruncateToClearTables
            End Get
            Set(ByVal value As Boolean)
                _UseTruncateToClearTables = value
            End Set
        End Property

        Protected _CurrentSqlTransaction As SqlTransaction = Nothing
        ''' <summary>
        ''' Set only while the temp-to-live copy runs, so BeforeDataDelete handlers receive the open
        ''' transaction through their event arguments. It is Nothing at all other times.
        ''' </summary>
        Public ReadOnly Property CurrentSqlTransaction() As SqlTransaction
            Get
                Return _CurrentSqlTransaction
            End Get
        End Property

#End Region

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Source must be an IMyobConnection and target a SqlConnection; OnSetSource and
        ''' OnSetTarget throw ArgumentException otherwise. The importer takes ownership of both, and
        ''' Dispose closes and disposes them.
        ''' </summary>
        Public Sub New(ByVal source As IMyobConnection, ByVal target As SqlClient.SqlConnection)
            Me.Source = source
            Me.Target = target
        End Sub

#End Region

#Region " Dispose "

        ''' <summary>
        ''' Makes a second Dispose call do nothing.
        ''' </summary>
        Private disposed As Boolean = False

        'Implement IDisposable.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        'Dispose(bool disposing) executes in two distinct scenarios.
        'If disposing equals true, the method has been called directly
        'or indirectly by a user's code. Managed and unmanaged resources
        'can be disposed.
        'If disposing equals false, the method has been called by the 
        'runtime from inside the finalizer and you should not reference 
        'other objects. Only unmanaged resources can be disposed.
        Private Overloads Sub Dispose(ByVal disposing As Boolean)
            'Check to see if Dispose has already been called.
            If Not Me.disposed Then
                'If disposing equals true, dispose all managed 
                'and unmanaged resources.
                If disposing Then
                    'Dispose managed resources.
                    If Not IsNothing(SourceStronglyTyped) Then
                        If Not SourceStronglyTyped.State = ConnectionState.Closed Then SourceStronglyTyped.Close()
                        SourceStronglyTyped.Dispose()
                    End If

                    If Not IsNothing(TargetStronglyTyped) Then
                        If Not TargetStronglyTyped.State = ConnectionState.Closed Then TargetStronglyTyped.Close()
                        TargetStronglyTyped.Dispose()
                    End If
                End If

                disposed = True
            End If
        End Sub

#End Region

        Protected ReadOnly Property SourceStronglyTyped() As IMyobConnection
            Get
                Return CType(Source, IMyobConnection)
            End Get
        End Property

        Protected ReadOnly Property TargetStronglyTyped() As SqlConnection
            Get
                Return CType(Target, SqlConnection)
            End Get
        End Property

        Protected Overrides Sub OnSetSource(ByVal oldSource As Object, ByVal newSource As Object)
            If Not TypeOf (newSource) Is IMyobConnection Then
                Throw New ArgumentException("Cannot set Source property to an object of type '" & _
                    newSource.GetType.Name & "', only IMyobConnection objects are allowed.")
            End If
        End Sub

        Protected Overrides Sub OnSetTarget(ByVal oldTarget As Object, ByVal newTarget As Object)
            ' Compares the exact runtime type, so only a SqlConnection passes.
            If Not newTarget.GetType Is GetType(SqlConnection) Then
                Throw New ArgumentException("Cannot set Target property to an object of type '" & _
                    newTarget.GetType.Name & "', only SqlConnection objects are allowed.")
            End If
        End Sub

        ''' <summary>
        ''' Used by Delete(); fires the BeforeDelete hook for each table.
        ''' </summary>
        Private Overloads Sub Delete(ByVal tablecollection As TableCollection)
            Delete(tablecollection, True)
        End Sub

        ''' <summary>
        ''' Clears each live table with DELETE, whatever UseTruncateToClearTables says. Passing
        ''' fireBeforeDelete False, as PurgeAll does, skips the BeforeDelete hook but still raises
        ''' OnBeforeDataDelete.
        ''' </summary>
        Private Overloads Sub Delete(ByVal tableCollection As TableCollection, ByVal fireBeforeDelete As Boolean)
            If TargetStronglyTyped Is Nothing Then
                Throw New InvalidOperationException("Unable to delete tables from Target when it is null.")
            End If

            _Logger.Info("Beginning delete of import tables.")

            ' Remembers whether Target was already open, so the finally block closes only a
            ' connection opened here.
            Dim SqlConnectionState As Boolean = TargetStronglyTyped.State = ConnectionState.Open

            'This ProgerssStatus will use the included progress bar as an indication of completed
            'tables of the total number of the total tables the process will delete from MYOB.
            Dim deleteStatus As IProgressStatus = New BoundedProgressStatus(Progress, Me.GetType.FullName & ".Delete", tableCollection.Count)
            deleteStatus.Status = "Deleting tables from database."

            If Not Progress Is Nothing Then
                Progress.Register(deleteStatus)
            End If

            Try
                'open the connection
                If Not SqlConnectionState Then TargetStronglyTyped.Open()

                Try
                    'Delete
                    For Each table As Table In tableCollection
                        ' A True result from OnBeforeDataDelete aborts the whole run with
                        ' InvalidOperationException. No transaction is used here, so tables
                        ' already cleared stay cleared.
                        If OnBeforeDataDelete(New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.BeforeDelete, table.DbTableName, table.MyobTableName, TempTablePrefix, SqlSchema, _CurrentSqlTransaction, False)) Then
                            Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")
                        End If

                        'Clears the data out of the database table.
                        Dim cmd As SqlCommand = CreateDeleteCommand(table.DbTableName)
                        If fireBeforeDelete Then BeforeDelete(cmd)
                        _Logger.DebugFormat("Deleting data from table {0} with query '{1}'.", table.DbTableName, cmd.CommandText)
                        cmd.ExecuteNonQuery()
                        deleteStatus.Step()
                    Next
                Finally
                    If Not SqlConnectionState AndAlso Not TargetStronglyTyped Is Nothing Then TargetStronglyTyped.Close()
                End Try
            Finally
                If Not Progress Is Nothing Then Progress.Complete(deleteStatus)
            End Try

            _Logger.Info("Finished delete of import tables.")
        End Sub

        ''' <summary>
        ''' Clears the data out of the client in the commandbars collection of tables
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Delete()
            Delete(Tables, True)
        End Sub

        ''' <summary>
        ''' Imports all data in the command bars collection.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Import()
            ' Reads every table from the source, then clears and fills the prefixed table for
            ' each. If TempTablePrefix is not empty, it then replaces the live tables from the
            ' temp tables inside one transaction and empties the temp tables.
            If SourceStronglyTyped Is Nothing Then
                Throw New InvalidOperationException("Unable to import tables from Source when it is null.")
            End If

            If TargetStronglyTyped Is Nothing Then
                Throw New InvalidOperationException("Unable to import tables to Target when it is null.")
            End If

            If _ImportMethod = SqlImportMethod.None Then
                Throw New InvalidOperationException("Unable to import tables when the ImportMethod is None.")
            End If

            ' Cleared before the Tables.Count check, so even an empty run leaves no errors from a
            ' previous run.
            _ExceptionCollection.Clear()

            _Logger.Info("Beginning import of " & Tables.Count.ToString & " Myob tables to SQL Server.")

            ' With no tables, the method returns before touching either connection.
            If Tables.Count = 0 Then
                _Logger.Debug("Import aborted: no tables specified.")
                Exit Sub
            End If

            ' Entry states of both connections; each is closed at the end only if it was closed on
            ' entry.
            Dim myobStateWasOpen As Boolean = (SourceStronglyTyped.State = ConnectionState.Open)
            Dim SqlConnectionState As Boolean = (TargetStronglyTyped.State = ConnectionState.Open)
            ' Recorded so the finally block re-enables conditional indexes only when they were
            ' active on entry.
            Dim sourceHadActiveIndexes As Boolean = SourceStronglyTyped.ConditionalIndexesActive

            Try
                'open the connections
                If Not SqlConnectionState Then
                    _Logger.Info("Opening connection to SQL Server.")
                    TargetStronglyTyped.Open()
                End If

                Try
                    If Not myobStateWasOpen Then SourceStronglyTyped.Open()

                    Try
                        If sourceHadActiveIndexes Then SourceStronglyTyped.DisableConditionalIndexes()

                        'There will be 2 steps each table, if the user has chosen TempTablePrefix feature
                        '1.  The import to the source
                        '2.  The import to SQL from the database 

                        'This ProgerssStatus will use the included progress bar as an indication of completed
                        'tables of the total number of the total tables the process will import from.
                        Dim importStatus As New BoundedProgressStatus(Progress, "Insert", Tables.Count, 0)

                        If Not IsNothing(Progress) Then
                            Progress.Register(importStatus)
                        End If

                        Try
                            Dim dt As DataTable
                            Dim sqlTableName As String

                            _Logger.Info("Beginning import to Sql Server progress.")

                            For Each table As Table In Tables
                                ' With an empty TempTablePrefix, this is the live table name.
                                sqlTableName = _TempTablePrefix & table.DbTableName
                                importStatus.Status = String.Format("Writing data from {0} to table {1}.", table.MyobTableName, table.DbTableName)

                                '***************************************
                                'READ DATA FROM MYOB
                                _Logger.Info(String.Format("Reading data from MYOB for table '{0}'.", table.MyobTableName))
                                dt = SourceStronglyTyped.ReadDataTable(CreateMyobSelectCommand(table))

                                ' IsSuperannuationTableName tests dt.TableName inside the insert
                                ' methods, so the name must be set before any Do* call.
                                dt.TableName = Helper.CreateTableString(table.DbTableName, _sqlSchema, _tablePrefix, _TempTablePrefix)

                                If table.MyobTableName.ToUpper = "ACCOUNTBUDGETS" Then
                                    MyobConnectionBase.FixAccountBudgetIDColumn(dt)
                                End If

                                ' Runs after the fix-up and before the target table is cleared, so
                                ' the hook sees the data exactly as it will be written.
                                AfterImportSourceRead(dt)
                                '***************************************

                                '***************************************
                                'CLEAR REQUIRED DATABASE TABLE / TABLES
                                If OnBeforeDataDelete(New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.BeforeInsert, sqlTableName, table.MyobTableName, TempTablePrefix, SqlSchema, _CurrentSqlTransaction, False)) Then
                                    Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")
                                End If

                                _Logger.Debug(String.Format("Clearing table '{0}'.", sqlTableName))

                                ' The table is cleared even when the source returned no rows, so
                                ' an empty source table leaves an empty target table.
                                If _UseTruncateToClearTables Then
                                    Using truncateCommand As SqlCommand = CreateTruncateCommand(sqlTableName)
                                        truncateCommand.ExecuteNonQuery()
                                    End Using
                                Else
                                    Using deleteCommand As SqlCommand = CreateDeleteCommand(sqlTableName)
                                        deleteCommand.ExecuteNonQuery()
                                    End Using
                                End If
                                '***************************************

                                '***************************************
                                'IMPORT DATA TO SQL
                                If dt.Rows.Count > 0 Then
                                    ' Each table is written by the one method ImportMethod
                                    ' selects; any other value throws.
                                    If _ImportMethod = SqlImportMethod.Insert Then
                                        DoNormalInsert(dt, sqlTableName)
                                    ElseIf _ImportMethod = SqlImportMethod.BulkInsert Then
                                        DoBulkInsert(dt, sqlTableName)
                                    ElseIf _ImportMethod = SqlImportMethod.BulkCopy Then
                                        DoBulkCopy(dt, sqlTableName)
                                    Else
                                        Throw New ApplicationException(String.Format("Unexpected ImportMethod '{0}'.", _ImportMethod))
                                    End If
                                Else
                                    _Logger.Debug(String.Format("There was no data to be imported for myob table '{0}'.", table.MyobTableName))
                                End If
                                '***************************************

                                importStatus.Step()
                            Next

                            _Logger.Info("Import to tables completed.")
                        Finally
                            'Complete the progress regardless
                            If Not IsNothing(Progress) Then Progress.Complete(importStatus)
                        End Try
                    Finally
                        'Return the source ConditionalIndexesActive setting and
                        'close the database if it was closed
                        If sourceHadActiveIndexes AndAlso Not IsNothing(SourceStronglyTyped) Then
                            SourceStronglyTyped.EnableConditionalIndexes()
                        End If
                    End Try
                Finally
                    'close the source database
                    If Not myobStateWasOpen AndAlso Not SourceStronglyTyped Is Nothing _
                        Then SourceStronglyTyped.Close()
                End Try

                'Do another Delete on the Tables and copy to the DataBase
                'only if the user has selected to TempTablePrefix Feature
                If Not _TempTablePrefix = "" Then
                    Dim copyStatus As BoundedProgressStatus = New BoundedProgressStatus(Progress, "Copy data from temp to live.", Tables.Count * 3, 0)

                    If Not IsNothing(Progress) Then
                        Progress.Register(copyStatus)
                    End If

                    Try

                        ' This RepeatableRead transaction covers both loops. All live tables are
                        ' emptied first and then all are refilled, so a rollback after any failure
                        ' restores every live table. The source connection is already closed at
                        ' this point.
                        Dim trans As SqlTransaction = TargetStronglyTyped.BeginTransaction(IsolationLevel.RepeatableRead)
                        _CurrentSqlTransaction = trans
                        Try
                            For Each table As Table In Tables
                                Using cmd As SqlCommand = CreateDeleteCommand(table.DbTableName)
                                    cmd.Transaction = trans
                                    If OnBeforeDataDelete(New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.BeforeDelete, table.DbTableName, table.MyobTableName, TempTablePrefix, SqlSchema, _CurrentSqlTransaction, False)) Then
                                        Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")
                                    End If
                                    BeforeImportLiveDelete(cmd)

                                    copyStatus.Status = String.Format("Deleting data from live table '{0}'.", table.DbTableName)
                                    _Logger.Debug(String.Format("Deleting data from live table '{0}' with CommandText: {1}.", table.DbTableName, cmd.CommandText))
                                    cmd.ExecuteNonQuery()
                                End Using
                                copyStatus.Step()
                            Next

                            For Each table As Table In Tables
                                Dim tempTableName As String = _TempTablePrefix & table.DbTableName
                                ' INSERT ... SELECT * maps by column position, so the temp and
                                ' live tables must have the same column order.
                                Using copyCmd As SqlCommand = CreateCopyCommand(tempTableName, table.DbTableName)
                                    copyCmd.Transaction = trans
                                    BeforeImportCopyTempToLive(copyCmd)

                                    _Logger.Debug(String.Format("Copying data into live table '{0}' with CommandText: {1}.", table.DbTableName, copyCmd.CommandText))
                                    copyStatus.Status = String.Format("Copying data into live table '{0}'.", table.DbTableName)
                                    copyCmd.ExecuteNonQuery()
                                End Using
                                copyStatus.Step()
                            Next

                            trans.Commit()
                        Catch ex As Exception
                            _Logger.Error("Unexpected exception during temporary table to live table copy:", ex)
                            ' Rollback is attempted only while the transaction still has a
                            ' connection. The original exception is rethrown either way.
                            If Not IsNothing(trans) AndAlso Not IsNothing(trans.Connection) Then trans.Rollback()

                            Throw
                        Finally
                            _CurrentSqlTransaction = Nothing
                        End Try

                        ' Runs after the commit and outside the transaction. Its SqlExceptions go
                        ' to ExceptionCollection instead of being thrown, so the live data stays
                        ' committed.
                        PurgeTemporaryTables() 'Deletes data from all Temporary table
                    Finally
                        If Not IsNothing(Progress) Then Progress.Complete(copyStatus)
                    End Try
                End If
            Catch ex As UnauthorizedAccessException
                ' Only these three exception types are logged here. Every exception still
                ' propagates, and the finally block closes the SQL connection if it was opened
                ' here.
                _Logger.Error("Unexpected exception during import:", ex)
                Throw
            Catch ex As IO.DirectoryNotFoundException
                _Logger.Error("Unexpected exception during import:", ex)
                Throw
            Catch ex As IO.FileNotFoundException
                _Logger.Error("Unexpected exception during import:", ex)
                Throw
            Finally
                'close the connections
                If Not SqlConnectionState AndAlso Not TargetStronglyTyped Is Nothing Then
                    _Logger.Info("Closing connection to SQL Server.")
                    TargetStronglyTyped.Close()
                End If
            End Try

            _Logger.Info("Finished import of " & Tables.Count.ToString & " Myob tables to SQL Server." & Environment.NewLine)
        End Sub

        ''' <summary>
        ''' Performs the same read-and-insert pass as Import, but does not clear the temp tables
        ''' first, so rows are added to whatever they already hold. Call PurgeTemporaryTables
        ''' beforehand for a fresh load. Nothing is copied to the live tables;
        ''' CopyTemporaryTablesToLiveTables does that.
        ''' </summary>
        Public Sub ImportToTempTables()
            If SourceStronglyTyped Is Nothing Then
                Throw New InvalidOperationException("Unable to import tables from Source when it is null.")
            End If

            If TargetStronglyTyped Is Nothing Then
                Throw New InvalidOperationException("Unable to import tables to Target when it is null.")
            End If

            If _ImportMethod = SqlImportMethod.None Then
                Throw New InvalidOperationException("Unable to import tables when the ImportMethod is None.")
            End If

            _ExceptionCollection.Clear()

            _Logger.Info("Beginning import of " & Tables.Count.ToString & " Myob tables to into TEMPORARY SQL Server tables.")

            If Tables.Count = 0 Then
                _Logger.Debug("Import aborted: no tables specified.")
                Exit Sub
            End If

            Dim myobStateWasOpen As Boolean = (SourceStronglyTyped.State = ConnectionState.Open)
            Dim SqlConnectionState As Boolean = (TargetStronglyTyped.State = ConnectionState.Open)
            Dim sourceHadActiveIndexes As Boolean = SourceStronglyTyped.ConditionalIndexesActive

            Try
                'open the connections
                If Not SqlConnectionState Then
                    _Logger.Info("Opening connection to SQL Server.")
                    TargetStronglyTyped.Open()
                End If

                Try
                    ' Unlike Import, this opens the source through OpenWithRetry, passing 4 and a
                    ' 15-second TimeSpan.
                    If Not myobStateWasOpen Then SourceStronglyTyped.OpenWithRetry(4, New TimeSpan(0, 0, 15))

                    Try
                        If sourceHadActiveIndexes Then SourceStronglyTyped.DisableConditionalIndexes()

                        'There will be 2 steps each table, if the user has chosen TempTablePrefix feature
                        '1.  The import to the source
                        '2.  The import to SQL from the database 

                        'This ProgerssStatus will use the included progress bar as an indication of completed
                        'tables of the total number of the total tables the process will import from.
                        Dim importStatus As New BoundedProgressStatus(Progress, "Insert", Tables.Count, 0)

                        If Not IsNothing(Progress) Then
                            Progress.Register(importStatus)
                        End If

                        Try
                            Dim dt As DataTable

                            Dim sqlTableName As String
                            For Each table As Table In Tables
                                sqlTableName = _TempTablePrefix & table.DbTableName
                                importStatus.Status = String.Format("Writing temporary data for Myob table {0}.", table.MyobTableName)

                                '***************************************
                                'READ DATA FROM MYOB
                                _Logger.Info(String.Format("Reading data from MYOB for table '{0}'.", table.MyobTableName))
                                dt = SourceStronglyTyped.ReadDataTable(CreateMyobSelectCommand(table))

                                dt.TableName = Helper.CreateTableString(table.DbTableName, _sqlSchema, _tablePrefix, _TempTablePrefix)
                                If table.MyobTableName.ToUpper = "ACCOUNTBUDGETS" Then
                                    MyobConnectionBase.FixAccountBudgetIDColumn(dt)
                                End If

                                AfterImportSourceRead(dt)
                                '***************************************

                                '***************************************
                                'IMPORT DATA TO SQL
                                If dt.Rows.Count > 0 Then
                                    If _ImportMethod = SqlImportMethod.Insert Then
                                        DoNormalInsert(dt, sqlTableName)
                                    ElseIf _ImportMethod = SqlImportMethod.BulkInsert Then
                                        DoBulkInsert(dt, sqlTableName)
                                    ElseIf _ImportMethod = SqlImportMethod.BulkCopy Then
                                        DoBulkCopy(dt, sqlTableName)
                                    Else
                                        Throw New ApplicationException(String.Format("Unexpected ImportMethod '{0}'.", _ImportMethod))
                                    End If
                                Else
                                    _Logger.Debug(String.Format("There was no data to be imported for MYOB table '{0}'.", table.MyobTableName))
                                End If
                                '***************************************

                                importStatus.Step()
                            Next
                            _Logger.Info("Import to temporary tables completed.")
                        Finally
                            'Complete the progress regardless
                            If Not IsNothing(Progress) Then Progress.Complete(importStatus)
                        End Try
                    Finally
                        'Return the source ConditionalIndexesActive setting and
                        'close the database if it was closed
                        If sourceHadActiveIndexes AndAlso Not IsNothing(SourceStronglyTyped) Then
                            SourceStronglyTyped.EnableConditionalIndexes()
                        End If
                    End Try
                Finally
                    'close the source database
                    If Not myobStateWasOpen AndAlso Not SourceStronglyTyped Is Nothing _
                        Then SourceStronglyTyped.Close()
                End Try

            Catch ex As UnauthorizedAccessException
                _Logger.Error("Unexpected exception during import to temporary tables:", ex)
                Throw
            Catch ex As IO.DirectoryNotFoundException
                _Logger.Error("Unexpected exception during import to temporary tables:", ex)
                Throw
            Catch ex As IO.FileNotFoundException
                _Logger.Error("Unexpected exception during import to temporary tables:", ex)
                Throw
            Finally
                'close the connections
                If Not SqlConnectionState AndAlso Not TargetStronglyTyped Is Nothing Then
                    _Logger.Info("Closing connection to SQL Server.")
                    TargetStronglyTyped.Close()
                End If
            End Try

            _Logger.Info("Finished import of " & Tables.Count.ToString & " Myob tables to temporary SQL Server tables." & Environment.NewLine)
        End Sub

        Private _CopyTempToLiveTransactionLevel As TransactionLevel = TransactionLevel.PerImport
        Public Property CopyTempToLiveTransactionLevel() As TransactionLevel
            Get
                Return _CopyTempToLiveTransactionLevel
            End Get
            Set(ByVal value As TransactionLevel)
                _CopyTempToLiveTransactionLevel = value
            End Set
        End Property

        ''' <summary>
        ''' This method copies data from temporary SQL Server
        ''' tables into the live tables.  This should be called
        ''' only after you have imported the data from your source
        ''' into the temporary tables.
        ''' </summary>
        ''' <remarks>
        ''' .  This method will rollback the transaction to copy
        ''' data from each temporary table into the live table if
        ''' an error has occured.
        ''' Care should be taken when calling this method.  If
        ''' the data in the temporary tables was not successfully
        ''' imported, calling this Sub should be avoided.
        ''' </remarks>
        Public Overridable Sub CopyTemporaryTablesToLiveTables()
            ' Opens no connection. BeginTransaction needs Target to be open already, so the caller
            ' must open it before calling this method.
            If (_TempTablePrefix <> "") Then

                Dim copyStatus As BoundedProgressStatus = New BoundedProgressStatus(Progress, "Copy data from temp to live.", Tables.Count * 3, 0)

                If Not IsNothing(Progress) Then
                    Progress.Register(copyStatus)
                End If

                _Logger.Debug("Beginning copy of data from temp tables to live tables.")

                Dim trans As SqlTransaction = Nothing
                ' Under PerImport, one transaction spans every table. Under PerFile, a new one is
                ' begun at the top of each iteration and committed at its end.
                If CopyTempToLiveTransactionLevel = TransactionLevel.PerImport Then
                    trans = TargetStronglyTyped.BeginTransaction(IsolationLevel.RepeatableRead)
                    _CurrentSqlTransaction = trans
                End If

                Try
                    Dim tempTableName As String
                    Dim liveTableName As String
                    For Each table As Table In Tables
                        If CopyTempToLiveTransactionLevel = TransactionLevel.PerFile Then
                            trans = TargetStronglyTyped.BeginTransaction(IsolationLevel.RepeatableRead)
                            _CurrentSqlTransaction = trans
                        End If

                        liveTableName = table.DbTableName
                        tempTableName = _TempTablePrefix & table.DbTableName

                        'delete the data in the live table
                        If OnBeforeDataDelete(New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.BeforeDelete, table.DbTableName, table.MyobTableName, TempTablePrefix, SqlSchema, _CurrentSqlTransaction, False)) Then
                            Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")
                        End If
                        Dim delCmd As SqlCommand = Nothing
                        ' TRUNCATE inside a SQL Server transaction is rolled back along with it,
                        ' so a rollback undoes either clearing mode.
                        If _UseTruncateToClearTables Then
                            delCmd = CreateTruncateCommand(table.DbTableName)
                        Else
                            delCmd = CreateDeleteCommand(table.DbTableName)
                        End If
                        delCmd.Transaction = trans
                        delCmd.ExecuteNonQuery()

                        'create the insert command
                        Dim copyCmd As SqlCommand = CreateCopyCommand(tempTableName, liveTableName)
                        copyCmd.Transaction = trans
                        BeforeImportCopyTempToLive(copyCmd)
                        _Logger.Debug(String.Format("Copying data into live table '{0}' with CommandText: {1}.", liveTableName, copyCmd.CommandText))
                        copyStatus.Status = String.Format("Copying data into live table '{0}'.", table.DbTableName)
                        copyCmd.ExecuteNonQuery()

                        copyStatus.Step()

                        If CopyTempToLiveTransactionLevel = TransactionLevel.PerFile Then
                            trans.Commit()
                            _CurrentSqlTransaction = trans
                        End If
                    Next
                    _Logger.Debug("Committing copy transaction...")

                    If CopyTempToLiveTransactionLevel = TransactionLevel.PerImport Then
                        trans.Commit()
                        _CurrentSqlTransaction = trans
                    End If

                    _Logger.Info("Completed copying data from temp tables to live tables.")
                Catch ex As Exception
                    _Logger.Error("Unexpected exception during copy from temporary tables to live tables:", ex)
                    If Not IsNothing(trans) AndAlso Not IsNothing(trans.Connection) Then trans.Rollback()
                    Throw
                Finally
                    _CurrentSqlTransaction = Nothing
                    ' Under PerFile, trans holds only the last transaction; the earlier ones were
                    ' committed inside the loop.
                    If Not trans Is Nothing Then trans.Dispose()
                    If Not IsNothing(Progress) Then Progress.Complete(copyStatus)
                End Try
            End If
        End Sub

#Region " InsertMethods "

        ''' <summary>
        ''' Performs a typical SqlCommand insert query for every row in the data table.
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <param name="tableToInsertTo"></param>
        ''' <remarks></remarks>
        Private Sub DoNormalInsert(ByVal dt As DataTable, ByVal tableToInsertTo As String)
            ' Builds one parameterized INSERT from the DataTable's column names and runs it once
            ' per row. There is no transaction, so rows inserted before a failing row remain in
            ' the table.
            _Logger.Debug(String.Format("Importing to table '{0}' using normal Sql insert commands.", tableToInsertTo))

            'create a command to insert
            Dim cmd As SqlCommand = TargetStronglyTyped.CreateCommand
            cmd.CommandType = CommandType.Text

            'create our insert statement
            Dim sb As New StringBuilder
            ' Column names go into the SQL as they stand, so each must name a column of the target
            ' table.
            sb.AppendFormat("INSERT INTO {0} (", Helper.CreateTableString(tableToInsertTo, SqlSchema, TablePrefix))

            'Create the parameterized fields
            Dim p As SqlParameter
            For Each dc As DataColumn In dt.Columns
                ' Ordinal 0 is the first column, so every later column gets a leading comma.
                If dc.Ordinal > 0 Then sb.Append(",")

                sb.Append(dc.ColumnName)
                p = cmd.CreateParameter
                p.ParameterName = "@" & dc.ColumnName

                ' Only these five CLR types are mapped. A column of any other type throws before
                ' the first row is sent.
                If dc.DataType Is GetType(Integer) Then
                    p.SqlDbType = SqlDbType.Int
                ElseIf dc.DataType Is GetType(Double) Then
                    p.SqlDbType = SqlDbType.Float
                ElseIf dc.DataType Is GetType(String) Then
                    p.SqlDbType = SqlDbType.NVarChar
                ElseIf dc.DataType Is GetType(DateTime) Then
                    p.SqlDbType = SqlDbType.DateTime
                ElseIf dc.DataType Is GetType(Int16) Then
                    p.SqlDbType = SqlDbType.SmallInt
                Else
                    Throw New ApplicationException(String.Format("Unexpected type '{0}'.", dc.DataType.Name))
                End If

                cmd.Parameters.Add(p)
            Next
            sb.Append(") VALUES (")

            'Tell the parameterized fields, the insert as well
            For Each dc As DataColumn In dt.Columns
                If dc.Ordinal > 0 Then sb.Append(",")

                sb.Append("@")
                sb.Append(dc.ColumnName)
            Next
            sb.Append(")")

            cmd.CommandText = sb.ToString
            _Logger.Debug(String.Format("Using insert query '{0}'.", sb.ToString))

            Dim rowIdentification As String

            For Each dr As DataRow In dt.Rows
                For col As Integer = 0 To dt.Columns.Count - 1
                    ' As in the bulk insert file, only superannuation tables, as
                    ' IsSuperannuationTableName judges from dt.TableName, cut the columns listed
                    ' below to their first one or two characters. Other tables and nulls pass
                    ' unchanged.
                    If Not IsSuperannuationTableName(dt.TableName) OrElse dr(col) Is DBNull.Value Then
                        ' Parameters were added in column order, so index col matches column col.
                        cmd.Parameters(col).Value = dr(col)
                    Else
                        If dt.Columns(col).ColumnName = "ExpenseBasisID" _
                            OrElse dt.Columns(col).ColumnName = "ExpensePercentBaseTypeID" _
                            OrElse dt.Columns(col).ColumnName = "ExpenseAmountFrequencyID" _
                            OrElse dt.Columns(col).ColumnName = "LimitBasisID" _
                            OrElse dt.Columns(col).ColumnName = "LimitPercentBaseTypeID" _
                            OrElse dt.Columns(col).ColumnName = "LimitAmountFrequencyID" _
                            OrElse dt.Columns(col).ColumnName = "PrintOnPayAdvice" Then
                            'These are the fields which require the first character from the import data
                            cmd.Parameters(col).Value = CStr(dr(col)).Substring(0, 1)
                        ElseIf dt.Columns(col).ColumnName = "ContributionTypeID" Then
                            'This field requires the first TWO characters from the import data.

                            cmd.Parameters(col).Value = CStr(dr(col)).Substring(0, 2)
                        Else
                            cmd.Parameters(col).Value = dr(col)
                        End If
                    End If
                Next

                ' With ImportBlankCards False, blank-card rows are logged instead of inserted.
                If _ImportBlankCards OrElse Not Helper.IsRowBlankCard(dr) Then
                    Try
                        cmd.ExecuteNonQuery()
                    Catch sqlEx As SqlClient.SqlException
                        'Create  Error String
                        Dim sb2 As New StringBuilder
                        For i As Integer = 0 To dt.Columns.Count - 1
                            If i > 0 Then sb2.Append(", ")
                            sb2.AppendFormat("{0}: '{1}'", dt.Columns(i).ColumnName, dr(i))
                        Next

                        ' The first failing row stops this table, and its column values go into
                        ' the message.
                        Throw New MyobImportException("Error when executing an insert '{0}' (for more details see InnerException). Row data follows: " & Environment.NewLine & sb2.ToString, sqlEx)
                    End Try
                Else
                    'Get the row ID
                    If dr.Table.Columns.Contains("CardIdentification") Then
                        ' The warning names the row by CardIdentification when that column exists,
                        ' otherwise by its first column.
                        rowIdentification = dr.Item("CardIdentification").ToString
                    Else 'Get the 1st element from the row.
                        Try
                            rowIdentification = dr.Item(0).ToString
                        Catch
                            rowIdentification = "[Could not convert unique value to string]"
                        End Try
                    End If

                    _Logger.Warn(String.Format("Did not import a row as it had a '{0}' CardIdentification value. Card's unique value was: '{1}'.", "*None", rowIdentification))
                End If
            Next
        End Sub

#Region " BulkInsert "

        ''' <summary>
        ''' Performs a BULK INSERT query on the data table given to the table
        ''' given in the tableToInsertTo parameter.
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <param name="tableToInsertToWithSchema"></param>
        ''' <remarks></remarks>
        Private Sub DoBulkInsert(ByVal dt As DataTable, ByVal tableToInsertToWithSchema As String)
            ' Writes the rows to BulkInsertFilePath, then has SQL Server load that file into the
            ' table.
            _Logger.Debug(String.Format("Creating bulk insert text file for table '{0}' at {1}.", tableToInsertToWithSchema, BulkInsertFilePath))

            'creates our text file to bulk insert
            CreateBulkInsertTextFile(dt)

            Try
                _Logger.Debug("Committing bulk insert to SQL.")
                CommitBulkInsert(tableToInsertToWithSchema, dt)
            Finally
            End Try
        End Sub

        ''' <summary>
        ''' Commits the bulk-insert text-file containing the new data to SQL.
        ''' </summary>
        ''' <param name="tableName"></param>
        ''' <param name="dt"></param>
        ''' <remarks></remarks>
        Private Sub CommitBulkInsert(ByVal tableName As String, ByVal dt As DataTable)
            'setup our Sql command and have it bulk insert our text file to the table.
            Try
                'First try an insert from the command Sql bulk insert command.
                Dim cmd As SqlCommand = TargetStronglyTyped.CreateCommand()
                cmd.CommandTimeout = _CommandTimeoutBulkInsert

                cmd.CommandType = CommandType.Text

                ' FIRSTROW = 2 skips the header line written by CreateBulkInsertTextFile. Single
                ' quotes in the path are doubled because the path sits inside an N'...' literal.
                ' No field or row terminator is given, so SQL Server's defaults of tab and newline
                ' apply; this is why CreateBulkInsertText joins fields with tabs and strips CR and
                ' LF from values.
                cmd.CommandText = String.Format("BULK INSERT {0} FROM N'{1}' WITH (TABLOCK, FIRSTROW = 2, CHECK_CONSTRAINTS, MAXERRORS = {2})", Helper.CreateTableString(tableName, SqlSchema, TablePrefix), _BulkInsertFilePath.Replace("'", "''"), MaxBulkInsertErrors.ToString)
                'TABLOCK - doesn't seem to work :(
                _Logger.Debug("Bulk insert command text: " & cmd.CommandText)

                cmd.ExecuteNonQuery()

            Catch sqlEx As SqlException

                ' Conversion errors other than type mismatches are recorded in ExceptionCollection
                ' and the run continues. Every other SqlException is rethrown.
                If sqlEx.Message.IndexOf("Bulk load data conversion error") <> -1 AndAlso sqlEx.Message.IndexOf("type mismatch") = -1 Then
                    'We found a corrupt row in one of the tables, some custom
                    'text field containing a carriage return most likely. 

                    Dim rowNumberList As Integer() = ParseBulkExceptionRowNumbers(sqlEx, BulkInsertParseMessage)
                    Dim errorSummary As String = String.Format("Could not bulk import all data to SQL as some data in MYOB is corrupt. Current table is: {0}", tableName)
                    For Each rowNumber As Integer In rowNumberList
                        ' The reported row counts the file's lines from 1, header included, so
                        ' file row 2 is DataTable row 0.
                        If Not IsNothing(dt.Columns(0)) AndAlso Not dt.Rows(rowNumber - 2).IsNull(0) Then
                            errorSummary &= Environment.NewLine & "Row number " & rowNumber.ToString & " was invalid (" & dt.Columns(0).ColumnName & " " & CStr(dt.Rows(rowNumber - 2)(0)) & ")."
                        Else
                            errorSummary &= Environment.NewLine & "Row number " & rowNumber.ToString & " was invalid, could not trace relevant MYOB ID field."
                        End If
                    Next
                    errorSummary &= Environment.NewLine

                    ExceptionCollection.Add(New MyobImportException(errorSummary, sqlEx))
                Else
                    'Throw the SqlException
                    Throw
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Creates the bulk-insertable text file using the 
        ''' </summary>
        ''' <param name="dt"></param>
        ''' <remarks></remarks>
        Private Sub CreateBulkInsertTextFile(ByVal dt As DataTable)
            ' Removes the file left by the previous table, so the new file holds only this table's
            ' rows.
            If IO.File.Exists(_BulkInsertFilePath) Then IO.File.Delete(_BulkInsertFilePath)

            'create our file now to write our datatable rows to.
            Dim sw As IO.StreamWriter = IO.File.CreateText(_BulkInsertFilePath)

            Try
                'now let's export our datatable to this file.
                Dim rowStr As String = String.Empty

                ' Header line of tab-separated column names, which BULK INSERT skips through
                ' FIRSTROW = 2.
                For Each col As DataColumn In dt.Columns
                    rowStr &= col.ColumnName & vbTab
                Next
                If rowStr.EndsWith(vbTab) Then
                    rowStr.Substring(0, rowStr.Length - vbTab.Length)
                End If
                sw.WriteLine(rowStr)

                ' Rows follow the header in the same column order.
                sw.WriteLine(CreateBulkInsertText(dt, vbTab))

            Finally

                'close the file
                sw.Close()

                _Logger.Debug("Bulk insert file has been created.")
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Loads the DataTable with SqlBulkCopy. No ColumnMappings are added, so columns map by
        ''' ordinal and the DataTable's column order must match the destination table's.
        ''' </summary>
        Private Sub DoBulkCopy(ByVal dt As DataTable, ByVal tableToInsertTo As String)
            Dim bulkcopy As SqlBulkCopy
            Dim destinationTableName As String = Helper.CreateTableString(tableToInsertTo, SqlSchema, TablePrefix)

            _Logger.DebugFormat("Importing to table '{0}' using SqlBulkCopy class.", destinationTableName)

            ' TableLock holds a bulk-update lock on the destination table for the whole copy.
            bulkcopy = New SqlBulkCopy(TargetStronglyTyped, SqlBulkCopyOptions.TableLock, Nothing)
            bulkcopy.BulkCopyTimeout = CommandTimeoutBulkInsert
            bulkcopy.DestinationTableName = destinationTableName
            ' Raises SqlRowsCopied every 100 rows; the handler does nothing.
            bulkcopy.NotifyAfter = 100

            ' A value of 0 sends all rows as a single batch.
            bulkcopy.BatchSize = 0
            'Add event handler to the bulk copy object
            AddHandler bulkcopy.SqlRowsCopied, AddressOf BulkCopySqlRowsCopiedHandler

            bulkcopy.WriteToServer(dt)

            RemoveHandler bulkcopy.SqlRowsCopied, AddressOf BulkCopySqlRowsCopiedHandler
        End Sub

        Private Sub BulkCopySqlRowsCopiedHandler(ByVal sender As Object, ByVal e As SqlClient.SqlRowsCopiedEventArgs)
        End Sub

        ''' <summary>
        ''' True when the name contains SUPERANNUATION but none of PAY, FUNDS or HISTORY, ignoring
        ''' case. The whole table string is tested, so the schema and prefixes count as well. For
        ''' example, a name ending in SuperannuationFunds returns False.
        ''' </summary>
        Private Function IsSuperannuationTableName(ByVal tableName As String) As Boolean
            Return tableName.ToUpper.IndexOf("SUPERANNUATION") <> -1 AndAlso tableName.ToUpper.IndexOf("PAY") = -1 AndAlso tableName.ToUpper.IndexOf("FUNDS") = -1 AndAlso tableName.ToUpper.IndexOf("HISTORY") = -1
        End Function

#Region " BulkInsert "

        ''' <summary>
        ''' Returns the string which is to be appended into a text file to be inserted 
        ''' into a Sql table using a BULK INSERT query.  This method handles the irregular
        ''' coulmns properly, ensure the end value in the string is in a valid format by
        ''' trimming properly before being returned.
        ''' </summary>
        ''' <param name="row"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function AppendFieldForBulkInsert(ByVal row As DataRow, ByVal delimiter As String) As String
            ' Produces one line of the bulk-insert file for a row, with fields joined by the
            ' delimiter and none after the last field. DBNull becomes an empty field.
            Dim sb As New StringBuilder

            If row.Table.Columns.Count = 0 Then
                Return String.Empty
            Else
                For i As Integer = 0 To row.Table.Columns.Count - 1
                    If IsSuperannuationTableName(row.Table.TableName) Then
                        'Now lets handle the irregular fields.
                        If row.Item(i) Is DBNull.Value Then
                            'Simple, we just append nothing, if no data was found to insert
                            sb.Append(String.Empty)
                        Else
                            ' In superannuation tables, the listed columns are cut to their first
                            ' one or two characters; other tables keep full values.
                            If row.Table.Columns.Item(i).ColumnName = "ExpenseBasisID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "ExpensePercentBaseTypeID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "ExpenseAmountFrequencyID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "LimitBasisID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "LimitPercentBaseTypeID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "LimitAmountFrequencyID" _
                                OrElse row.Table.Columns.Item(i).ColumnName = "PrintOnPayAdvice" Then
                                'These are the fields which require the first character from the import data
                                sb.Append(CStr(row.Item(i)).Substring(0, 1))
                            ElseIf row.Table.Columns.Item(i).ColumnName = "ContributionTypeID" Then
                                'This field requires the first TWO characters from the import data.

                                sb.Append(CStr(row.Item(i)).Substring(0, 2))
                            Else
                                If row.Table.Columns.Item(i).DataType Is GetType(Date) _
                                Or row.Table.Columns.Item(i).DataType Is GetType(DateTime) Then
                                    ' Uses a fixed format rather than the current culture, so the
                                    ' server reads every date the same way.
                                    sb.Append(CDate(row.Item(i)).ToString("yyyy-MM-dd HH:mm:ss:fff"))
                                Else
                                    'replace all \n\r characters with "; " to ensure the table is BULK INSERTed properly
                                    sb.Append(CStr(row.Item(i)).Replace(Environment.NewLine, "; "))
                                End If
                            End If
                        End If
                    Else
                        If row.Item(i) Is DBNull.Value Then
                            'Simple, we just append nothing, if no data was found to insert
                            sb.Append(String.Empty)
                        Else
                            If row.Table.Columns.Item(i).DataType Is GetType(Date) _
                            Or row.Table.Columns.Item(i).DataType Is GetType(DateTime) Then
                                sb.Append(CDate(row.Item(i)).ToString("yyyy-MM-dd HH:mm:ss:fff"))
                            Else
                                Dim str As String = CStr(row.Item(i))

                                ' Pairs are replaced before single characters, so a CR LF becomes
                                ' one "; " rather than two. For example, "a" CR LF "b" becomes "a;
                                ' b".
                                If str.IndexOf(vbCr) <> -1 OrElse str.IndexOf(vbLf) <> -1 Then
                                    'replace all \n\r characters with "; " to ensure the table is BULK INSERTed properly
                                    str = str.Replace((vbCr & vbLf), "; ").Replace((vbLf & vbCr), "; ").Replace(vbCr, "; ").Replace(vbLf, "; ")

                                End If

                                sb.Append(str)
                            End If
                        End If
                    End If

                    'append a tab character to seperate format the columns properly for BULK INSERTion
                    'While not the last index, append a tabspace
                    If i <> row.Table.Columns.Count - 1 Then sb.Append(delimiter)
                Next

                Return sb.ToString
            End If
        End Function

        ''' <summary>
        ''' Returns the text to be inserted into a text file for a BULK INSERT
        ''' into a SQL Server table.
        ''' </summary>
        ''' <param name="delimiter">
        ''' This character should be something which will be unlickely to
        ''' be found inside any normal database fields.
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function CreateBulkInsertText(ByVal dt As DataTable, ByVal delimiter As String) As String
            ' Rows are joined by Environment.NewLine, with none after the last row.
            Dim rowInsertText As New StringBuilder
            Dim rowCount As Integer

            For Each row As DataRow In dt.Rows
                If _ImportBlankCards OrElse Not Helper.IsRowBlankCard(row) Then
                    rowInsertText.Append(AppendFieldForBulkInsert(row, delimiter))

                    rowCount += 1
                    If rowCount <> dt.Rows.Count Then rowInsertText.Append(Environment.NewLine)
                Else
                    _Logger.Warn(String.Format("Did not import a row as it had a '{0}' CardIdentification value. Row Details are: {1}.", "*None", Helper.ConvertDataRowToText(row)))
                End If
            Next

            Return rowInsertText.ToString
        End Function

#End Region

#End Region

        ''' <summary>
        ''' Purges the data from the live tables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub PurgeAll()
            ' Passes False, so the BeforeDelete hook is not fired.
            Delete(Tables, False)
        End Sub

        ''' <summary>
        ''' Purges the data from the temporary tables.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub PurgeTemporaryTables()
            ' Clears each temp table in turn. A SqlException on one table is added to
            ' ExceptionCollection and the loop moves on. Any other exception stops the loop,
            ' including the one thrown when OnBeforeDataDelete returns True.
            Dim sqlTableName As String
            For Each table As Table In Tables
                Try
                    'Truncates numerous tables at once, much faster than
                    'the usual row-by-row kind of delete.
                    sqlTableName = _TempTablePrefix & table.DbTableName
                    Dim truncateCommand As SqlCommand
                    If _UseTruncateToClearTables Then
                        truncateCommand = CreateTruncateCommand(sqlTableName)
                    Else
                        truncateCommand = CreateDeleteCommand(sqlTableName)
                    End If

                    'fire the beforedelete event handler
                    If OnBeforeDataDelete(New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.BeforeInsert, sqlTableName, table.MyobTableName, TempTablePrefix, SqlSchema, _CurrentSqlTransaction, False)) Then
                        Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")
                    End If

                    BeforeImportTempDelete(truncateCommand)

                    _Logger.Debug(String.Format("Clearing data in temporary table '{0}' with CommandText: {1}.", sqlTableName, truncateCommand.CommandText))
                    truncateCommand.ExecuteNonQuery()
                Catch sqlEx As SqlException
                    ExceptionCollection.Add(sqlEx)
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Returns the target table's column names in database order. The query fetches at most one
        ''' row, and Fill still builds the columns when the table is empty.
        ''' </summary>
        Protected Overrides Function GetColumnsToImport(ByVal table As Table) As String()
            'Get our Sql Schema.
            Dim sqlColumnCmd As New SqlCommand("SELECT TOP 1 * FROM " & Helper.CreateTableString(table.DbTableName, SqlSchema, TablePrefix), TargetStronglyTyped)
            sqlColumnCmd.CommandType = CommandType.Text
            Dim dt As New DataTable
            Dim da As New SqlDataAdapter(sqlColumnCmd)

            da.Fill(dt)

            Dim tableList As New ArrayList
            For Each col As DataColumn In dt.Columns
                tableList.Add(CStr(col.ColumnName))
            Next

            Return DirectCast(tableList.ToArray(GetType(String)), String())
        End Function

#Region " Utility Methods "

        ''' <summary>
        ''' Returns a file name with the given extension
        ''' </summary>
        ''' <param name="extensionWithoutDot">A file extension without a dot (e.g. "txt")</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function GetTempFileName(ByVal extensionWithoutDot As String) As String
            ' A new GUID plus the extension, so each call gives a distinct name.
            Return Guid.NewGuid.ToString & "." & extensionWithoutDot
        End Function

        ''' <summary>
        ''' Returns the row numbers of troublesome bcp data (based on the SqlException message which follows a specific pattern.
        ''' </summary>
        ''' <param name="ex">The exception (containing information about the errors bulk insert rows).</param>
        ''' <param name="messageWithSpaceBeforeNumber">The type of message to look for (e. g. " for row " means that the error identifiers shall be found via the string " for row ")</param>
        ''' <returns>A list of integers representing the row numbers of troublesome values (rows) in the BULK INSERT</returns>
        ''' <remarks></remarks>
        Public Function ParseBulkExceptionRowNumbers(ByVal ex As Exception, ByVal messageWithSpaceBeforeNumber As String) As Integer()
            'String pattern {0}<RowNumber>\sec\n\r
            'ex.Message will look like (with typical vbcrlf at start/end)
            'e.g. ^\r\nBulk load data conversion error (type mismatch) for row 7932, column 80 (Account_ID).\r\nBulk load data conversion error (type mismatch) for row 7932, column 84 (ProjectID).\r\n$

            Dim tempList As New ArrayList
            Dim messageList As New ArrayList

            'Find are error rows
            Dim message As String = ex.Message
            ' Splits the message on Environment.NewLine. The first pass keeps the whole message,
            ' and later passes skip past the separator. A message that starts with a newline
            ' yields an empty first segment, which holds no row number and is ignored below.
            Dim counter As Integer
            Dim messageLength As Integer
            Do
                If counter = 0 Then
                    message = message.Substring(messageLength)
                Else
                    message = message.Substring(messageLength + System.Environment.NewLine.Length)
                End If

                messageLength = message.IndexOf(System.Environment.NewLine)
                If messageLength <> -1 Then messageList.Add(message.Substring(0, messageLength))

                counter += 1
            Loop While messageLength <> -1
            ' Text after the last newline is added unless it repeats the previous segment. With no
            ' newline at all, the whole message is the only segment.
            If messageList.Count = 0 Then
                messageList.Add(message)
            Else
                'Don't add an extra new line
                If message = CType(messageList(messageList.Count - 1), String) Then
                Else
                    messageList.Add(message)
                End If
            End If

            Dim tempText As String
            Dim indexOfNumber As Integer
            Dim numberTextPart As String
            Dim firstNumberIndex As Integer
            Dim validNumber As Boolean
            'Then add the numbers of the error rows to the temp list.
            For Each errorMessage As String In messageList
                tempText = errorMessage
                'Get the index of the start of the number
                'Eg 12345 in the text " for row 12345".
                indexOfNumber = tempText.IndexOf(messageWithSpaceBeforeNumber)

                ' Example: in "... for row 7932, column 80 (Account_ID).", the digits after " for
                ' row " give 7932. A row reported for two columns is returned twice.
                If indexOfNumber <> -1 Then
                    indexOfNumber += messageWithSpaceBeforeNumber.Length() 'Should also go up to row 99999
                    numberTextPart = tempText.Substring(indexOfNumber)

                    validNumber = False
                    firstNumberIndex = 0

                    'Just in case the row is found via end of text, not end of line
                    Do While firstNumberIndex < numberTextPart.Length AndAlso Char.IsNumber(numberTextPart.Chars(firstNumberIndex))
                        firstNumberIndex += 1

                        If firstNumberIndex < numberTextPart.Length AndAlso Char.IsNumber(numberTextPart.Chars(firstNumberIndex)) Then
                            'Maybe handles loss of some
                            validNumber = True
                        End If
                    Loop

                    ' Only the unbroken run of digits straight after the token is taken, so "7932,
                    ' column" yields 7932.
                    If firstNumberIndex > 0 AndAlso IsNumeric(numberTextPart.Substring(0, firstNumberIndex)) Then
                        tempList.Add(CInt(numberTextPart.Substring(0, firstNumberIndex)))
                    End If
                End If
            Next

            'Then return the mistake rows
            Return CType(tempList.ToArray(GetType(Integer)), Integer())
        End Function

        ''' <summary>
        ''' Builds INSERT target SELECT * FROM source on the shared command, after clearing any text
        ''' and parameters left from its previous use.
        ''' </summary>
        Protected Function CreateCopyCommand(ByVal sourceTableName As String, ByVal targetTableName As String) As SqlCommand

            'Get it here so that it regenerates the localised SQL stuff; then regains its shared instance
            Dim cmd As SqlCommand = TargetSqlCommand

            'Commandtext can not be empty or set twice
            If cmd.CommandText <> String.Empty Then cmd.CommandText = String.Empty

            'The parameters cannot be used in this statement, must be clear here.
            If Not IsNothing(cmd.Parameters) AndAlso cmd.Parameters.Count <> 0 Then cmd.Parameters.Clear()

            cmd.CommandType = CommandType.Text
            cmd.CommandText = String.Format("INSERT {0} SELECT * FROM {1};", Helper.CreateTableString(targetTableName, SqlSchema, TablePrefix), Helper.CreateTableString(sourceTableName, SqlSchema, TablePrefix))
            cmd.CommandTimeout = _CommandTimeoutInsert

            Return cmd
        End Function

        ''' <summary>
        ''' Uses the same shared command and removes every row of the table.
        ''' </summary>
        Protected Function CreateDeleteCommand(ByVal tableName As String) As SqlCommand

            'Get it here so that it regenerates the localised SQL stuff; then regains its shared instance
            Dim cmd As SqlCommand = TargetSqlCommand

            'Commandtext can not be empty or set twice
            If cmd.CommandText <> String.Empty Then cmd.CommandText = String.Empty

            'The parameters cannot be used in this statement, must be clear here.
            If Not IsNothing(cmd.Parameters) AndAlso cmd.Parameters.Count <> 0 Then cmd.Parameters.Clear()

            cmd.CommandType = CommandType.Text
            cmd.CommandText = String.Format("DELETE FROM {0};", Helper.CreateTableString(tableName, SqlSchema, TablePrefix))
            cmd.CommandTimeout = _CommandTimeoutDelete

            Return cmd
        End Function

        ''' <summary>
        ''' Removes only rows whose CompanyFileID equals the given value. The integer is written
        ''' into the SQL text directly.
        ''' </summary>
        Protected Function CreateDeleteCommand(ByVal tableName As String, ByVal companyFileID As Integer) As SqlCommand

            'Get it here so that it regenerates the localised SQL stuff; then regains its shared instance
            Dim cmd As SqlCommand = TargetSqlCommand

            'Commandtext can not be empty or set twice
            If cmd.CommandText <> String.Empty Then cmd.CommandText = String.Empty

            'The parameters cannot be used in this statement, must be clear here.
            If Not IsNothing(cmd.Parameters) AndAlso cmd.Parameters.Count <> 0 Then cmd.Parameters.Clear()

            cmd.CommandType = CommandType.Text
            cmd.CommandText = String.Format("DELETE FROM {0} WHERE CompanyFileID = {1};", Helper.CreateTableString(tableName, SqlSchema, TablePrefix), companyFileID.ToString)
            cmd.CommandTimeout = _CommandTimeoutDelete

            Return cmd
        End Function

        ''' <summary>
        ''' Uses the delete timeout.
        ''' </summary>
        Protected Function CreateTruncateCommand(ByVal tableName As String) As SqlCommand

            'Get it here so that it regenerates the localised SQL stuff; then regains its shared instance
            Dim cmd As SqlCommand = TargetSqlCommand

            'Commandtext can not be empty or set twice
            If cmd.CommandText <> String.Empty Then cmd.CommandText = String.Empty

            'The parameters cannot be used in this statement, must be clear here.
            If Not IsNothing(cmd.Parameters) AndAlso cmd.Parameters.Count <> 0 Then cmd.Parameters.Clear()

            'Note: TRUNCATE TABLE will never work if there are Foreign keys which either point TO a 
            'table, FROM a table, or if the table is being used in a replication.
            cmd.CommandType = CommandType.Text
            cmd.CommandText = String.Format("TRUNCATE TABLE {0};", Helper.CreateTableString(tableName, SqlSchema, TablePrefix))
            cmd.CommandTimeout = _CommandTimeoutDelete

            Return cmd
        End Function

#End Region

    End Class

End Namespace
