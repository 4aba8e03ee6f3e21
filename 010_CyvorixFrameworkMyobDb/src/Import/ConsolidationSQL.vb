Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Cyvorix.Framework.MyobDb.Common
Imports System.Configuration
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.ProgressProxy
Imports System.Text

Namespace Import
    Public Class ConsolidationSQL
        Inherits ImportToSQL

        ''' <summary>
        ''' Cleared and refilled by each Import run, then read by CopyTemporaryTablesToLiveTables:
        ''' if any file was skipped, per-file deletes are used instead of a truncate.
        ''' </summary>
        Private _SkippedCompanyFiles As New ConsolidationCompanyFileCollection
        ''' <summary>
        ''' Files whose data went into the temporary tables in this run; their FileIds choose which
        ''' live rows are deleted before the copy.
        ''' </summary>
        Private _ImportedCompanyFiles As New ConsolidationCompanyFileCollection

        ''' <summary>
        ''' Name of the integer column that holds the company file's ID. It is appended to each read
        ''' DataTable, used in the WHERE clauses of the delete overrides, and left out of the
        ''' imported column list.
        ''' </summary>
        Private _CompanyFileIDColumnName As String
        Public ReadOnly Property CompanyFileIDColumnName() As String
            Get
                Return _CompanyFileIDColumnName
            End Get
        End Property

        Private _Source As ConsolidationCompanyFileCollection
        ''' <summary>
        ''' Shadows the base Source, which is a single MYOB connection: Import assigns each file's
        ''' connection to MyBase.Source in turn, while this property holds every file.
        ''' </summary>
        Public Shadows Property Source() As ConsolidationCompanyFileCollection
            Get
                Return _Source
            End Get
            Set(ByVal value As ConsolidationCompanyFileCollection)
                _Source = value
            End Set
        End Property

        Private _Target As SqlConnection
        ''' <summary>
        ''' The constructors point both this and MyBase.Target at the same connection;
        ''' ConsolidationDataAccess is also built on it.
        ''' </summary>
        Public Shadows Property Target() As SqlConnection
            Get
                Return _Target
            End Get
            Set(ByVal value As SqlConnection)
                _Target = value
            End Set
        End Property

        ''' <summary>
        ''' Guid.Empty means no lock is held. A non-empty value present when Import, Delete or
        ''' PurgeAll starts is checked against the database instead of a new lock being taken, and
        ''' it is left in place afterwards.
        ''' </summary>
        Private _Lock As Guid

        Public Shadows Property Lock() As Guid
            Get
                Return _Lock
            End Get
            Set(ByVal value As Guid)
                _Lock = value
            End Set
        End Property

        ' Added to handle web scenario in import screen.
        Private _IgnoreLocks As Boolean
        ''' <summary>
        ''' When True, Import, Delete and PurgeAll neither check, acquire nor release an import
        ''' lock. The constructors load it from configuration, and setting it afterwards overrides
        ''' that value.
        ''' </summary>
        Public Property IgnoreLocks() As Boolean
            Get
                Return _IgnoreLocks
            End Get
            Set(ByVal value As Boolean)
                _IgnoreLocks = value
            End Set
        End Property

        ' Added to handle web scenario in import screen.
        Private _ForceImportNonUpdated As Boolean
        ''' <summary>
        ''' When True, Import and Delete process a file even if its data file has not been written
        ''' since LastImported. It does not override the IsLocked check, and in Import it does not
        ''' override the missing-path skip.
        ''' </summary>
        Public Property ForceImportNonUpdated() As Boolean
            Get
                Return _ForceImportNonUpdated
            End Get
            Set(ByVal value As Boolean)
                _ForceImportNonUpdated = value
            End Set
        End Property

        ''' <summary>
        ''' The file being processed. Delete sets it just before each MyBase.Delete call, and Import
        ''' sets it before ImportToTempTables. AfterImportSourceRead, BeforeDelete and
        ''' BeforeImportLiveDelete read its FileId.
        ''' </summary>
        Private _CurrentCompanyFile As ConsolidationCompanyFile


        ''' <summary>
        ''' Creates a new instance of <see cref="ConsolidationSQL"/> which will be used to export all MYOB company files in the <paramref name="consolidatedFiles"/> collection to the SQL target.
        ''' </summary>
        ''' <param name="consolidatedFiles"><see cref="ConsolidationCompanyFileCollection"/> listing all company files to consolidate.</param>
        ''' <param name="companyFileIDColumnName">The name of the column to link back to the ID of the company file in the <paramref name="consolidatedFiles"/> argument.</param>
        ''' <param name="tables">Set of tables to export.</param>
        ''' <param name="target"><see cref="SqlConnection"/> which will be used to establish a connection to MYOB and target data structure.</param>
        Public Sub New(ByVal consolidatedFiles As ConsolidationCompanyFileCollection, ByVal tables As TableCollection, ByVal companyFileIDColumnName As String, ByVal target As SqlConnection)
            ' Nothing is passed as the base source because Import assigns each company file's
            ' connection to MyBase.Source later, one file at a time.
            MyBase.New(Nothing, target)

            Me.Source = consolidatedFiles

            ' input parameters for consolidation stuff:

            Me._CompanyFileIDColumnName = companyFileIDColumnName
            ' Kept in this class's field as well as in MyBase.Target, because the shadowing Target
            ' property and ConsolidationDataAccess use this field.
            Me._Target = target

            '' table and its columnToImport property would have been set via the ConsolidationTableCollection class
            '' within the consolidation gui
            Me._Tables = tables

            ' set parent (base class) properties:
            Me._Tables = _Tables
            MyBase.Target = _Target

            ' New Guid() is Guid.Empty, so a fresh instance holds no lock and its first Import,
            ' Delete or PurgeAll acquires one.
            Me._Lock = New Guid()

            InitIgnoreLocks()
        End Sub

        ''' <summary>
        ''' Same set-up as the other constructor, plus _sqlSchema, which each operation copies into
        ''' ConsolidationDataAccess.TableSchema.
        ''' </summary>
        Public Sub New(ByVal consolidatedFiles As ConsolidationCompanyFileCollection, ByVal tables As TableCollection, ByVal companyFileIDColumnName As String, ByVal target As SqlConnection, ByVal sqlSchemaPrefix As String)
            MyBase.New(Nothing, target)

            Me.Source = consolidatedFiles

            ' input parameters for consolidation stuff:

            Me._CompanyFileIDColumnName = companyFileIDColumnName
            Me._Target = target

            '' table and its columnToImport property would have been set via the ConsolidationTableCollection class
            '' within the consolidation gui
            Me._Tables = tables

            ' set parent (base class) properties:
            Me._Tables = _Tables
            MyBase.Target = _Target
            Me._sqlSchema = sqlSchemaPrefix
            Me._sqlSchema = sqlSchemaPrefix

            Me._Lock = New Guid()

            InitIgnoreLocks()
        End Sub

        ''' <summary>
        ''' Reads the IgnoreImportLocks key from the MyobConsolidation configuration section,
        ''' treated as a dictionary. A missing section or key gives False. A value such as "true"
        ''' parses to True, while "yes" fails Boolean.TryParse, is logged as a warning and gives
        ''' False.
        ''' </summary>
        Private Sub InitIgnoreLocks()
            Dim ignoreLocksConfig As IDictionary = ConfigurationManager.GetSection("MyobConsolidation")
            If ignoreLocksConfig Is Nothing Then
                Me._IgnoreLocks = False
            ElseIf Not ignoreLocksConfig.Contains("IgnoreImportLocks") Then
                Me._IgnoreLocks = False
            ElseIf Boolean.TryParse(ignoreLocksConfig.Item("IgnoreImportLocks").ToString, Me._IgnoreLocks) = False Then
                Me._Logger.WarnFormat("MyobConsolidation\IgnoreImportLocks tag was found in app.Config file but could not be parsed. Defaulting to False. Value found is '{0}'.", ignoreLocksConfig.Item("IgnoreImportLocks"))
                Me._IgnoreLocks = False
            End If

            Me._Logger.DebugFormat("IgnoreLocks property set to '{0}' in constructor.", Me._IgnoreLocks)
        End Sub


        ''' <summary>
        ''' This function deletes data from the target.
        ''' </summary>
        ''' <remarks>
        ''' The difference between purge and delete is just conceptual: Purge purges all data from all tables, delete deletes the data from a specific company file.
        ''' </remarks>
        Overloads Overrides Sub Delete()
            ' Everything is validated before the lock is touched, so a bad connection fails
            ' without acquiring one. A single file without a MYOB connection aborts the whole
            ' delete before any rows go.
            Me._Logger.Info("Beginning Delete process for " & Me.Source.Count.ToString() & " consolidated MYOB Files.")

            Me._Logger.Debug("Validating SQL connection property.")
            If IsNothing(Me.TargetStronglyTyped) Then Throw New InvalidOperationException("targetStronglyTyped property cannot be null.")

            For Each ccf As ConsolidationCompanyFile In Me.Source
                Me._Logger.Debug("Validating MYOB connection property for company file with ID '" & ccf.FileId.ToString & "'.")
                If IsNothing(ccf.MyobCompanyFileConnection) Then Throw New ArgumentException("Company file with ID " & ccf.FileId & " has no connection property set.")
            Next
            ' The data-access object gets the same table prefix and schema as this importer, so
            ' its lock and date calls address the same table set.
            Dim da As New ConsolidationDataAccess(Me._Target)

            da.TablePrefix = Me._tablePrefix
            da.TableSchema = Me._sqlSchema

            ' ownLock is True when a lock was supplied from outside: that lock must match the
            ' database and is not released here. Otherwise a new lock is acquired, and the outer
            ' Finally releases it and resets _Lock to Guid.Empty, so the next call acquires a
            ' fresh one.
            Dim ownLock As Boolean = Not Me._Lock.Equals(Guid.Empty)
            If Me._IgnoreLocks = False Then
                If ownLock = True Then
                    If da.CheckLockForImport(Me._Lock) = False Then
                        Throw New MyobImportException(String.Format("Unable to Delete Myob records from Sql Server: a supplied import lock ({0:D}) was not matched against the database.", Me._Lock))
                    End If
                Else
                    Try
                        Me._Lock = da.AquireLockForImport()
                    Catch ex As MyobImportLockException
                        Throw New MyobImportException("Unable to Delete Myob records from Sql Server: unable to aquire an import lock.", ex)
                    End Try
                End If
            End If

            Try
                ' One progress step per file in Source, whether or not that file is deleted.
                Dim progressStep As New BoundedProgressStatus(Progress, "Deleting consolidated data.", Me.Source.Count, 0)
                If Not IsNothing(Progress) Then Progress.Register(progressStep)

                Try
                    For Each ccf As ConsolidationCompanyFile In Me.Source
                        ' 1. check company for file update
                        Dim fi As System.IO.FileInfo = Nothing
                        Dim isUpdated As Boolean
                        ' Only file-based connections have a data file whose write time can be
                        ' compared; for other connection types fi stays Nothing.
                        If ccf.MyobCompanyFileConnection.ConnectionProperties.GetType Is GetType(MyobFileConnectionProperties) Then
                            fi = New System.IO.FileInfo(DirectCast(ccf.MyobCompanyFileConnection.ConnectionProperties, MyobFileConnectionProperties).DatafilePathAndFilename)
                            ' isUpdated is True when the data file was last written before
                            ' LastImported, for example written at 09:00 and imported at 10:00.
                            ' Forcing also sets it.
                            isUpdated = (fi.LastWriteTime < ccf.LastImported) OrElse Me._ForceImportNonUpdated = True
                        End If

                        If ccf.IsLocked Then
                            Me._Logger.DebugFormat("Skipping delete for company file with ID {0}: company file is locked.", ccf.FileId)
                        ElseIf isUpdated AndAlso Me._ForceImportNonUpdated = False Then
                            If fi Is Nothing Then
                                Me._Logger.DebugFormat("Skipping delete for company file with ID {0}: company file has not been changed since last import ({1:g}).", ccf.FileId, ccf.LastImported)
                            Else
                                Me._Logger.DebugFormat("Skipping delete for company file with ID {0}: company file has not been changed (last modified: {1:g}) since last import ({2:g}).", ccf.FileId, fi.LastWriteTime, ccf.LastImported)
                            End If
                        Else
                            ' The progress status and the log entry are written only for files
                            ' that are actually deleted.
                            progressStep.Status = "Deleting data from company file with ID '" & ccf.FileId.ToString & "'."
                            Me._Logger.Info("Deleting data from company file with ID '" & ccf.FileId.ToString & "'.")
                            If Me._ForceImportNonUpdated = True Then Me._Logger.Debug("ForceImportNonUpdated is true, company file is being deleted regardless of last modified date.")

                            ' Must be set before MyBase.Delete, because BeforeDelete reads its
                            ' FileId to add the WHERE filter.
                            Me._CurrentCompanyFile = ccf
                            MyBase.Delete()
                        End If
                        ' Stepped for skipped files too, so the bar reaches Source.Count.
                        progressStep.Step()
                    Next
                Finally
                    If Not IsNothing(Progress) Then Progress.Complete(progressStep)
                End Try
            Finally
                ' Releases only a lock this call acquired; a lock supplied from outside stays in
                ' _Lock for the caller.
                If (Me._IgnoreLocks = False) AndAlso (ownLock = False) Then
                    da.ReleaseLockForImport()
                    Me._Lock = Guid.Empty
                End If
            End Try

            Me._Logger.Info("Delete process complete.")
        End Sub

        ''' <summary>
        ''' Same validation and locking as Delete, but the base PurgeAll runs once over all tables
        ''' rather than once per file, and _CurrentCompanyFile is not set here.
        ''' </summary>
        Overloads Overrides Sub PurgeAll()
            Me._Logger.Info("Beginning Purge process for " & Me.Source.Count.ToString() & " consolidated MYOB Files.")

            Me._Logger.Debug("Validating SQL connection property.")
            If IsNothing(Me.TargetStronglyTyped) Then Throw New InvalidOperationException("targetStronglyTyped property cannot be null.")

            For Each ccf As ConsolidationCompanyFile In Me.Source
                Me._Logger.Debug("Validating MYOB connection property for company file with ID '" & ccf.FileId.ToString & "'.")
                If IsNothing(ccf.MyobCompanyFileConnection) Then Throw New ArgumentException("Company file with ID " & ccf.FileId & " has no connection property set.")
            Next

            Dim da As New ConsolidationDataAccess(Me._Target)

            da.TablePrefix = Me._tablePrefix
            da.TableSchema = Me._sqlSchema

            Dim ownLock As Boolean = Not Me._Lock.Equals(Guid.Empty)
            If Me._IgnoreLocks = False Then
                If ownLock = True Then
                    If da.CheckLockForImport(Me._Lock) = False Then
                        Throw New MyobImportException(String.Format("Unable to Purge Myob records from Sql Server: a supplied import lock ({0:D}) was not matched against the database.", Me._Lock))
                    End If
                Else
                    Try
                        Me._Lock = da.AquireLockForImport()
                    Catch ex As MyobImportLockException
                        ' Unlike Delete, this does not pass the caught lock exception on as the
                        ' inner exception.
                        Throw New MyobImportException("Unable to Purge Myob records from Sql Server: unable to aquire an import lock.")
                    End Try
                End If
            End If

            Try
                ' Runs inside the Try, so the lock acquired above is released even when purging
                ' throws.
                MyBase.PurgeAll()
            Finally
                If Me._IgnoreLocks = False AndAlso ownLock = False Then
                    da.ReleaseLockForImport()
                    Me._Lock = Guid.Empty
                End If
            End Try

            Me._Logger.Info("Purge process complete.")
        End Sub


        ''' <summary>
        ''' This function imports MYOB company files in the specified order (not sequencially in this case). 
        ''' </summary>
        Overloads Overrides Sub Import()
            ' Validation and lock handling follow Delete: checks happen before any lock is taken,
            ' and the outer Finally releases only a lock acquired by this call.
            Me._Logger.Info("Beginning import of " & Me.Source.Count.ToString() & " consolidated MYOB Files.")

            Me._Logger.Debug("Validating SQL connection property.")
            If IsNothing(Me.TargetStronglyTyped) Then Throw New InvalidOperationException("targetStronglyTyped property cannot be null.")

            For Each ccf As ConsolidationCompanyFile In Me.Source
                Me._Logger.Debug("Validating MYOB connection property for company file with ID '" & ccf.FileId.ToString & "'.")
                If IsNothing(ccf.MyobCompanyFileConnection) Then Throw New ArgumentException("Company file with ID " & ccf.FileId & " has no connection property set.")
            Next

            Dim da As New ConsolidationDataAccess(Me._Target)

            da.TablePrefix = Me._tablePrefix
            da.TableSchema = Me._sqlSchema

            Dim ownLock As Boolean = Not Me._Lock.Equals(Guid.Empty)
            If Me._IgnoreLocks = False Then
                If ownLock = True Then
                    If da.CheckLockForImport(Me._Lock) = False Then
                        Throw New MyobImportException(String.Format("Unable to Import Myob records to Sql Server: a supplied import lock ({0:D}) was not matched against the database.", Me._Lock))
                    End If
                Else
                    Try
                        Me._Lock = da.AquireLockForImport()
                    Catch ex As MyobImportLockException
                        Throw New MyobImportException("Unable to Import Myob records to Sql Server: unable to aquire an import lock.")
                    End Try
                End If
            End If

            Try

                ' One step per source file, skipped or imported.
                Dim progressStep As New BoundedProgressStatus(Progress, "Import consolidated data", Me.Source.Count, 0)
                If Not IsNothing(Progress) Then Progress.Register(progressStep)

                Try
                    ' make sure all temp tables are empty
                    PurgeTemporaryTables()

                    ' just in case being re-used
                    Me._SkippedCompanyFiles.Clear()
                    ' CopyTemporaryTablesToLiveTables chooses between truncating and per-file
                    ' deletes from these two lists, so they must describe this run only.
                    Me._ImportedCompanyFiles.Clear()

                    ' Starts at 1 and is incremented for every file, skipped or not. It is
                    ' therefore the 1-based position shown in the log line, and it ends at
                    ' Source.Count + 1.
                    Dim runCounter As Integer = 1
                    For Each ccf As ConsolidationCompanyFile In Me.Source
                        ' 1. check company for file update
                        Dim fi As System.IO.FileInfo = Nothing
                        Dim isUpdated As Boolean
                        If ccf.MyobCompanyFileConnection.ConnectionProperties.GetType Is GetType(MyobFileConnectionProperties) Then

                            ' Error handling added.
                            Dim ccfp As MyobFileConnectionProperties = DirectCast(ccf.MyobCompanyFileConnection.ConnectionProperties, MyobFileConnectionProperties)
                            ' A file connection without a path cannot be checked. It is left with
                            ' fi = Nothing, which the second skip branch below catches.
                            If ccfp.DatafilePathAndFilename Is Nothing OrElse ccfp.DatafilePathAndFilename = String.Empty Then
                                Me._Logger.WarnFormat("The company file with ID {0} has no DatafilePathAndFilename set. Skipping import.", ccf.FileId)
                                isUpdated = False
                            Else
                                fi = New System.IO.FileInfo(DirectCast(ccf.MyobCompanyFileConnection.ConnectionProperties, MyobFileConnectionProperties).DatafilePathAndFilename)
                                ' As in Delete, True means the file has not been written since
                                ' LastImported. Forcing is not folded in here; the branch below
                                ' tests it separately.
                                isUpdated = (fi.LastWriteTime < ccf.LastImported)
                            End If
                        End If

                        ' A locked file counts as skipped; a file is skipped only when it is
                        ' locked, file-based with no data file path, or unchanged.
                        If ccf.IsLocked Then
                            Me._SkippedCompanyFiles.Add(ccf)
                            Me._Logger.WarnFormat("Skipping import for company file with ID {0}: company file is locked.", ccf.FileId)
                        ElseIf fi Is Nothing AndAlso ccf.MyobCompanyFileConnection.ConnectionProperties.GetType Is GetType(MyobFileConnectionProperties) Then
                            Me._SkippedCompanyFiles.Add(ccf)
                        ElseIf isUpdated AndAlso Me._ForceImportNonUpdated = False Then
                            Me._SkippedCompanyFiles.Add(ccf)
                            If fi Is Nothing Then
                                Me._Logger.WarnFormat("Skipping import for company file with ID {0}: company file has not been changed since last import ({1:g}).", ccf.FileId, ccf.LastImported)
                            Else
                                Me._Logger.WarnFormat("Skipping import for company file with ID {0}: company file has not been changed (last modified: {1:g}) since last import ({2:g}).", ccf.FileId, fi.LastWriteTime, ccf.LastImported)
                            End If
                        Else
                            Me._Logger.Info("Importing data for company file with ID '" & ccf.FileId.ToString & String.Format("' ({0}/{1}).", runCounter.ToString, Me.Source.Count.ToString))
                            If TypeOf ccf.MyobCompanyFileConnection Is MyobFileConnection Then
                                ' {CurrentPlusOne} and {Last} are placeholders in the status text
                                ' given to BoundedProgressStatus; only file connections show the
                                ' data file name.
                                progressStep.Status = "Importing company file '" & System.IO.Path.GetFileName(DirectCast(ccf.MyobCompanyFileConnection, MyobFileConnection).ConnectionPropertiesStronglyTyped.DatafilePathAndFilename) & "' ({CurrentPlusOne} of {Last})."
                            Else
                                progressStep.Status = "Importing company file {CurrentPlusOne} of {Last}."
                            End If
                            ' Recorded so that CopyTemporaryTablesToLiveTables deletes this file's
                            ' old live rows before copying the new ones.
                            Me._ImportedCompanyFiles.Add(ccf)

                            If Me._ForceImportNonUpdated = True Then Me._Logger.Debug("ForceImportNonUpdated is true, company file is being updated regardless of last modified date.")

                            ' Both must be set before ImportToTempTables: the base class reads
                            ' from MyBase.Source, and AfterImportSourceRead stamps each row with
                            ' _CurrentCompanyFile's FileId.
                            Me._CurrentCompanyFile = ccf
                            MyBase.Source = ccf.MyobCompanyFileConnection

                            ' import from Myob to temp sql tables
                            ImportToTempTables()
                            ' Stamped once the temporary load has finished but before the live
                            ' tables change. The same value goes to the database and to the
                            ' object, and the next run compares the data file's write time against
                            ' it.
                            Dim lastImport As DateTime = Date.Now
                            da.UpdateLastImportedDate(ccf, lastImport)
                            ccf.LastImported = lastImport
                        End If
                        runCounter += 1
                        progressStep.Step()
                    Next

                    ' delete all old live data and move temporary table
                    ' data to live tables -  if we have imported anything (i.e. not
                    ' all files where skipped )
                    If runCounter - Me._SkippedCompanyFiles.Count - 1 > 0 Then
                        CopyTemporaryTablesToLiveTables()
                        PurgeTemporaryTables()
                    End If

                    ' Recorded even when every file was skipped, but not when an exception leaves
                    ' the loop or the copy.
                    da.UpdateLastCompleteRunDate(DateTime.Now)
                Finally
                    If Not IsNothing(Progress) Then Progress.Complete(progressStep)
                End Try
            Finally
                ' Released after progress is completed, so the lock is held through the copy to
                ' the live tables.
                If (Me._IgnoreLocks = False) AndAlso (ownLock = False) Then
                    da.ReleaseLockForImport()
                    Me._Lock = Guid.Empty
                End If
            End Try

            ' Exceptions collected during the run are only logged here, not rethrown; callers see
            ' partial failures through ExceptionCollection.
            For Each e As Exception In Me.ExceptionCollection
                Me._Logger.Warn(e.ToString)
                If Not IsNothing(e.InnerException) Then
                    Me._Logger.Error(e.InnerException.ToString)
                End If
            Next

            Me._Logger.Info("Completed import of consolidated files with " & Me.ExceptionCollection.Count.ToString & " exceptions collected.")
        End Sub


        ''' <summary>
        ''' Copies all data from a temp table into its matching live table.
        ''' This function deletes all the live table data before importing the temp table
        ''' his is different to the ImportSQL function, it is - you guessed it - different
        ''' </summary>
        Overloads Overrides Sub CopyTemporaryTablesToLiveTables()
            ' Does nothing when no temporary prefix is set, because tempTableName would then equal
            ' the live table name.
            If Not _TempTablePrefix = "" Then
                ' create progressStep and set Count on MyBase.Tables and on all its child
                ' tables (at the bottom of that chain we have the partCount.
                ' the - per table - partCount represent the number of different tables like:
                ' * { table,
                '   * table_addresses,
                '   * tables_addresslines,
                '   * tables_lines
                ' }
                ' the total number of all childtables take the partCount of it's parent too.
                Dim progressstep As New BoundedProgressStatus(Progress, "Copy data from temp to live.", Tables.Count * 2 + 1, 0)

                ' The total above is two steps per table (delete, then copy) plus one final step:
                ' for example, 5 tables give 11.
                If Not IsNothing(Progress) Then Progress.Register(progressstep)

                _Logger.Debug("Beginning copy of data from temp tables to live tables.")

                Dim tran As SqlTransaction = Nothing

                ' PerImport wraps every table's delete and copy in one RepeatableRead transaction,
                ' committed after the loop, so a failure on any table rolls all of them back.
                ' PerFile opens and commits a transaction per table inside the loop, so tables
                ' already committed stay changed.
                If CopyTempToLiveTransactionLevel = TransactionLevel.PerImport Then
                    tran = TargetStronglyTyped.BeginTransaction(IsolationLevel.RepeatableRead)
                    _CurrentSqlTransaction = tran
                End If

                Try
                    ' begin TRY

                    For Each table As Table In Tables
                        'transaction error unable to rollback 
                        'changing transaction level from Table level to File level
                        If CopyTempToLiveTransactionLevel = TransactionLevel.PerFile Then
                            tran = TargetStronglyTyped.BeginTransaction(IsolationLevel.RepeatableRead)
                            _CurrentSqlTransaction = tran
                        End If
                        progressstep.Status = $"Copying data into live table '{table.DbTableName}'."

                        Dim dbTableName As String = table.DbTableName
                        Dim tempTableName As String = _TempTablePrefix & table.DbTableName


                        ''Erase old data
                        Dim eventArgs As New BeforeDataDeleteEventArgs(BeforeDataDeleteEventArgs.DeleteTypeEnum.ClearingTable,
                                                                       table.DbTableName, table.MyobTableName, TempTablePrefix,
                                                                       SqlSchema, _CurrentSqlTransaction, False)
                        ' A handler returning True aborts the copy; the exception reaches the
                        ' Catch below, which rolls back.
                        If Me.OnBeforeDataDelete(eventArgs) Then Throw New InvalidOperationException("OnBeforeDataDelete did not complete successfull.")

                        Dim delTableCmd As SqlCommand = Nothing
                        ' Truncate is used only when no file was skipped, because truncating would
                        ' also wipe the skipped files' rows, which have no fresh temp data to
                        ' replace them. Otherwise, and whenever truncation is off, one delete
                        ' command per imported FileId runs. For example, with files 1, 2 and 3
                        ' where 2 was skipped, commands are built for 1 and 3 only.
                        If _UseTruncateToClearTables Then
                            'skipped files are not deleted in upgrade
                            'going for delete command if any file get skipped. 
                            If _SkippedCompanyFiles.Count > 0 Then
                                'delete old
                                For Each itm As ConsolidationCompanyFile In _ImportedCompanyFiles
                                    delTableCmd = CreateDeleteCommand(table.DbTableName, itm.FileId)
                                    delTableCmd.Transaction = tran
                                    delTableCmd.ExecuteNonQuery()
                                Next
                            Else
                                delTableCmd = CreateTruncateCommand(table.DbTableName)
                                delTableCmd.Transaction = tran
                                delTableCmd.ExecuteNonQuery()
                            End If
                        Else
                            'delete old
                            For Each itm As ConsolidationCompanyFile In _ImportedCompanyFiles
                                delTableCmd = CreateDeleteCommand(table.DbTableName, itm.FileId)
                                delTableCmd.Transaction = tran
                                delTableCmd.ExecuteNonQuery()
                            Next
                        End If
                        'count one step forwards
                        progressstep.Step()

                        ' Built from the temp and live names and enlisted in tran;
                        ' BeforeImportCopyTempToLive leaves it unchanged in this class.
                        Dim copyCmd As SqlCommand = CreateCopyCommand(tempTableName, dbTableName)
                        copyCmd.Transaction = tran
                        BeforeImportCopyTempToLive(copyCmd)
                        _Logger.Debug($"Copying data into live table '{dbTableName}' with CommandText: {copyCmd.CommandText}.")
                        copyCmd.ExecuteNonQuery()

                        'count one step forward
                        'for PartCounter 
                        progressstep.Step()

                        ' Per-table commit: the tables handled before a later failure keep their
                        ' new data.
                        If CopyTempToLiveTransactionLevel = TransactionLevel.PerFile Then
                            tran.Commit()
                            _CurrentSqlTransaction = tran
                        End If
                    Next

                    progressstep.Status = "Finalising live data."
                    _Logger.Debug("Committing copy transaction...")

                    ' Single commit for the whole copy when the transaction spans every table.
                    If CopyTempToLiveTransactionLevel = TransactionLevel.PerImport Then
                        tran.Commit()
                        _CurrentSqlTransaction = tran
                    End If

                    _Logger.Info("Completed copying data from temp tables to live tables.")
                    'increase progress by 1 
                    'for Initial PartCount 
                    progressstep.Step()

                    'let rollback so that skipped company file data not get delete when failed to get file access
                    ' this end TRY
                Catch ex As Exception
                    ' Any failure rolls back the open transaction; with PerImport, none of the
                    ' deletes take effect, so skipped files' rows survive.
                    Me._Logger.Error("Unexpected exception:", ex)

                    _CurrentSqlTransaction = Nothing
                    ' A committed or rolled-back SqlTransaction reports Nothing for Connection, so
                    ' this check skips a second rollback.
                    If Not tran Is Nothing AndAlso Not IsNothing(tran.Connection) Then
                        tran.Rollback()
                    End If

                    ' Rethrown, so Import leaves the loop before PurgeTemporaryTables and
                    ' UpdateLastCompleteRunDate run.
                    Throw 'not sure if I should throw this back, but for now then yes!
                Finally
                    If Not IsNothing(Progress) Then Progress.Complete(progressstep)
                    If Not tran Is Nothing Then tran.Dispose()
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Adds the <see cref="_CompanyFileIDColumnName"/> column to all datatables in the <paramref name="myobDatatable"/>
        ''' collection, setting it to the ID of the <see cref="_CurrentCompanyFile"/>.
        ''' </summary>
        ''' <param name="myobDatatable">Collection of datatables which have already been filled with data. This collection will
        ''' be added to before the function burpass control back to the caller.</param>
        Protected Overrides Sub AfterImportSourceRead(ByRef myobDatatable As System.Data.DataTable)
            ' Requires Import to have set _CurrentCompanyFile. An Int32 column named
            ' CompanyFileIDColumnName is added to the freshly read table, and every row gets the
            ' file's ID: FileId 7 makes each row from that file carry 7, which separates the files
            ' in the shared tables. Columns.Add throws if a column of that name already exists.
            If _CurrentCompanyFile Is Nothing Then Throw New InvalidOperationException("Current company file has not been set.")
            If myobDatatable Is Nothing Then Throw New ArgumentException("myobDatatable argument has not been set.")

            Dim colCreateId As New System.Data.DataColumn(CompanyFileIDColumnName, GetType(System.Int32))
            myobDatatable.Columns.Add(colCreateId)

            For Each row As System.Data.DataRow In myobDatatable.Rows
                row(CompanyFileIDColumnName) = _CurrentCompanyFile.FileId
            Next
        End Sub

        ''' <summary>
        ''' Takes the column list from the live target table itself; SELECT TOP 1 with a DataAdapter
        ''' yields the columns even when the table is empty. The company file ID column is dropped
        ''' by case-insensitive comparison, because AfterImportSourceRead fills it. For example,
        ''' live columns CardID, Name and companyfileid with CompanyFileIDColumnName "CompanyFileID"
        ''' give CardID and Name.
        ''' </summary>
        Protected Overrides Function GetColumnsToImport(ByVal table As Table) As String()
            Dim tableCmd As New SqlCommand("SELECT TOP 1 * FROM " & Helper.CreateTableString(table.DbTableName, SqlSchema, TablePrefix), TargetStronglyTyped)
            tableCmd.CommandType = CommandType.Text

            Dim tblTest As New DataTable
            Dim adapt As New SqlDataAdapter(tableCmd)
            adapt.Fill(tblTest)
            Dim lstImportedCols As New ArrayList

            For Each col As DataColumn In tblTest.Columns
                If Not String.Compare(col.ColumnName, _CompanyFileIDColumnName, True) = 0 Then
                    lstImportedCols.Add(col.ColumnName)
                End If
            Next

            ' ArrayList.ToArray with GetType(String) builds a String array, which matches the
            ' declared return type.
            Return lstImportedCols.ToArray(GetType(String))
        End Function


        Protected Overrides Sub BeforeImportLiveDelete(ByRef cmd As SqlCommand)
            If cmd.CommandText.EndsWith(";") Then
                cmd.CommandText = cmd.CommandText.Substring(0, cmd.CommandText.Length - 1)
            End If

            Dim sql As New System.Text.StringBuilder(cmd.CommandText)
            sql.Append(" WHERE " & Me.CompanyFileIDColumnName & " = @CompanyFileID;")
            cmd.CommandText = sql.ToString
            cmd.Parameters.AddWithValue("@CompanyFileID", Me._CurrentCompanyFile.FileId)
        End Sub

        ''' <summary>
        ''' Left unfiltered: the copy moves whatever the temporary tables hold, and Import fills
        ''' them only with the files imported in this run.
        ''' </summary>
        Protected Overrides Sub BeforeImportCopyTempToLive(ByRef cmd As SqlCommand)
            ' nothing to do in this case
        End Sub

        Protected Overrides Sub BeforeImportTempDelete(ByRef cmd As SqlCommand)
            ' nothing to do in this case
        End Sub


#Region "Delete"
        ''' <summary>
        ''' Same narrowing as BeforeImportLiveDelete, used on the per-file Delete path. Delete sets
        ''' _CurrentCompanyFile before each MyBase.Delete, so each pass affects only that file's
        ''' rows.
        ''' </summary>
        Protected Overrides Sub BeforeDelete(ByRef cmd As SqlCommand)
            If cmd.CommandText.EndsWith(";") Then
                cmd.CommandText = cmd.CommandText.Substring(0, cmd.CommandText.Length - 1)
            End If

            Dim sql As New System.Text.StringBuilder(cmd.CommandText)
            sql.Append(" WHERE " & Me.CompanyFileIDColumnName & " = @CompanyFileID;")
            cmd.CommandText = sql.ToString

            cmd.Parameters.AddWithValue("@CompanyFileID", Me._CurrentCompanyFile.FileId)
        End Sub
#End Region
    End Class
End Namespace
