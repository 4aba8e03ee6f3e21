#Region "Imports"

Imports log4net
Imports System.IO
Imports System.Text
Imports System.Data.Odbc
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices

Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.WriteModel

#End Region

Namespace Connection

    ''' <summary>
    ''' The main class that should be used to interact and access data in MYOB files via the Odbc
    ''' driver.
    ''' </summary>
    ''' <remarks>This class is the main entry point when using this library.</remarks>
    <ComVisible(True)> _
    <ClassInterface(ClassInterfaceType.AutoDual)> _
    <Guid("EC88B200-44E5-420a-A6E6-2B94338AF382")> _
    Public Class MyobFileConnection
        Inherits MyobConnectionBase

        ''' <summary>
        ''' Set only while a write transaction is in progress. Read, stored-procedure and setting
        ''' commands attach it while it is set, so every path that ends a transaction sets it back
        ''' to Nothing.
        ''' </summary>
        Private _Trans As OdbcTransaction
        ''' <summary>
        ''' Shared: one background open per process, whichever instance started it.
        ''' </summary>
        Private Shared _BackgroundConnection As MyobFileConnection
        Private Shared _BackgroundThread As Thread
        Private Shared _BackgroundTimeout As TimeSpan


#Region "Class Constants"
#End Region


#Region "Class Variables"

        Private _ApplicationType As MyobApplicationEnum
        ''' <summary>
        ''' True by default: line breaks in string parameters are replaced with "; " before writing.
        ''' </summary>
        Private _ReplaceCarriageReturns As Boolean = True
        ''' <summary>
        ''' True by default: the working directory is put back if opening the connection changed it.
        ''' </summary>
        Private _RestoreWorkingDirectory As Boolean = True

#End Region


#Region "Class Properties"

        ''' <summary>
        ''' Gets the default timeout used when opening a connection (3 minutes).
        ''' </summary>
        Public Shared ReadOnly Property DefaultTimeout() As TimeSpan
            Get
                Return New TimeSpan(0, 3, 0)
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the Odbc connection that this object uses to connect to MYOB via the Odbc driver.
        ''' </summary>
        ''' <value>An OdbcConnection that is a connection to the Myob Odbc driver.</value>
        Private Property _MyobConn() As OdbcConnection
            Get
                Return CType(_Connection, OdbcConnection)
            End Get
            Set(ByVal value As OdbcConnection)
                _Connection = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the strongly typed connection properties.
        ''' </summary>
        ''' <value>A MyobFileConnectionProperties object with various properties to configure the connection.</value>
        ''' <remarks>In general use the strongly typed connection properties when creating the connection to MYOB.</remarks>
        Public Property ConnectionPropertiesStronglyTyped() As MyobFileConnectionProperties
            Get
                Return CType(ConnectionProperties, MyobFileConnectionProperties)
            End Get
            Set(ByVal value As MyobFileConnectionProperties)
                ' The properties are fixed while the connection is open, because its connection
                ' string was built from them.
                If (Me._Connection IsNot Nothing AndAlso Me._Connection.State = ConnectionState.Open) Then
                    Throw New InvalidOperationException("You cannot change the connection properties while a connection to Myob is open.")
                End If

                ConnectionProperties = value
            End Set
        End Property

        ''' <summary>
        ''' Gets a value indicating the Application connected (Premier, Entprise or an unknown kind of
        ''' connection).
        ''' </summary>
        ''' <value>The type of application and the connection type.</value>
        ''' <remarks>
        ''' One reason that an unknown kind of connection can occur is when an application is connected
        ''' in Read-only mode.
        ''' </remarks>
        Public Overrides ReadOnly Property ApplicationType() As MyobApplicationEnum
            Get
                If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                    Throw New InvalidOperationException("Unable to check connection application type: connection to MYOB is not open. You must call the Open() method before checking the application type (or use the ConnectionProperties.ApplicationType property).")
                End If

                If (Me.DriverBuildNumber < 553) Then
                    Throw New MyobVersionException("Unable get application type: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", Me.CompanyFileInfo)
                End If

                ' Cached until Close(). A NotSet result is not kept, so when the driver returns no
                ' product id, the stored procedure is called again on every read.
                If (Me._ApplicationType = MyobApplicationEnum.NotSet) Then
                    _ApplicationType = GetApplicationType()
                End If

                Return _ApplicationType
            End Get
        End Property

        Public Property ReplaceCarriageReturns() As Boolean
            Get
                Return _ReplaceCarriageReturns
            End Get
            Set(ByVal value As Boolean)
                _ReplaceCarriageReturns = value
            End Set
        End Property

        Public Property RestoreWorkingDirectoy() As Boolean
            Get
                Return Me._RestoreWorkingDirectory
            End Get
            Set(ByVal value As Boolean)
                Me._RestoreWorkingDirectory = value
            End Set
        End Property

#End Region


#Region "Class Events"
#End Region


#Region "Object Lifecycle Methods"

        Public Sub New()
            Me.ConnectionProperties = New MyobFileConnectionProperties
        End Sub

        ''' <summary>
        ''' Creates a connection using the given connection properties.
        ''' </summary>
        ''' <remarks>
        ''' The connection properties must be of type MyobFileConnectionProperties.
        ''' </remarks>
        Public Sub New(ByVal connectionProperties As IMyobConnectionProperties)

            ' Any other IMyobConnectionProperties type is rejected, so
            ' ConnectionPropertiesStronglyTyped can always cast.
            If Not TypeOf connectionProperties Is MyobFileConnectionProperties Then
                Throw New ArgumentException("Connection Properties must be of type MyobFileConnectionProperties for MyobFileConnections.", "connectionProperties")
            End If

            Me.ConnectionProperties = connectionProperties

        End Sub

#End Region


#Region "Connection Methods"

#Region "File Lifecycle Methods"


        ''' <summary>
        ''' Backs up the current opened datafile (as specified via ConnectionPropertiesStronglyTyped
        ''' DatafilePathAndFilename) to the nominated file.
        ''' </summary>
        ''' <param name="destinationFile">The file to backup the current data file too. The folder the file is backed up to
        ''' must already exist.</param>
        ''' <remarks>Throws an error if the connection is not closed - ie you must close connection before
        ''' backing up the underlying datafile.</remarks>
        Public Sub BackupTo(ByVal destinationFile As FileInfo)
            If (destinationFile Is Nothing) Then
                Throw New ArgumentNullException("destinationFile")
            End If

            If (Me.ConnectionPropertiesStronglyTyped Is Nothing) Then
                Throw New InvalidOperationException("Unable to backup Myob file: you must set the ConnectionProperties property before you can backup.")
            End If

            If (Me.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename Is Nothing OrElse Me.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename = String.Empty) Then
                Throw New FileNotFoundException("Unable to backup Myob file: the source file cannot be found '" & ConnectionPropertiesStronglyTyped.DatafilePathAndFilename & ".")
            End If

            Dim oSourceFile As New FileInfo(Me.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename)
            If (Not oSourceFile.Exists) Then
                Throw New FileNotFoundException("Unable to backup Myob file: the datafile cannot be found '" & oSourceFile.FullName & "'.")
            End If

            ' A FileInfo caches its state from when it was created. Refresh makes the Exists
            ' checks below reflect the disk as it is now.
            destinationFile.Refresh()

            If (Not destinationFile.Directory.Exists) Then
                Throw New DirectoryNotFoundException("Unable to backup Myob file: the destination path cannot be found '" & destinationFile.DirectoryName & "'.")
            End If

            If (destinationFile.Exists) Then
                Throw New IOException("Unable to backup Myob file: the destination file already exists '" & destinationFile.FullName & "'.")
            End If

            ' The datafile is copied byte for byte from disk, so this object's connection must be
            ' closed first.
            If Not (Me._Connection Is Nothing OrElse Me._Connection.State = ConnectionState.Closed) Then
                Throw New MyobBackupException("Unable to backup Myob file: the Myob connection must be closed before you can backup.")
            End If

            ' Only backup if the lock file does not show the file is being actively used.
            Dim oLockFile As New MyobLockFile(Me.ConnectionPropertiesStronglyTyped)
            ' A loaded lock file is taken to mean that other users still have the company file
            ' open.
            oLockFile.Load()

            If (oLockFile.IsLoaded) Then
                Throw New MyobBackupException("Unable to backup Myob file: the file was still open by one or more users.")
            End If

            _loggerNormal.InfoFormat("Beginning backup of Myob Company File '{0}' to '{1}'.", oSourceFile.FullName, destinationFile.FullName)

            ' The .box file sits beside the datafile under the same name. For example,
            ' D:\Files\Books.dat gives D:\Files\Books.box. It is copied under the destination name
            ' with the same extension change.
            Dim oBoxFile As New FileInfo(Path.ChangeExtension(ConnectionPropertiesStronglyTyped.DatafilePathAndFilename, ".box"))


            Dim oProgressStatus As IProgressStatus
            If oBoxFile.Exists Then
                ' Progress is bounded by the total byte count. CInt throws OverflowException when
                ' the combined length exceeds Integer.MaxValue (about 2 GB), before anything is
                ' copied.
                oProgressStatus = New BoundedProgressStatus(Me._ProgressProxy, Me.GetType.FullName & ".BackupTo", CInt(oSourceFile.Length + oBoxFile.Length))
            Else
                oProgressStatus = New BoundedProgressStatus(Me._ProgressProxy, Me.GetType.FullName & ".BackupTo", CInt(oSourceFile.Length))
            End If

            If (Not Me._ProgressProxy Is Nothing) Then
                Me._ProgressProxy.Register(oProgressStatus)
            End If
            oProgressStatus.Status = "Making Backup copy of Myob Company File."

            Try
                CopyFile(oSourceFile.FullName, destinationFile.FullName, oProgressStatus)
                ' The .box file is backed up too if it exists
                If oBoxFile.Exists Then
                    CopyFile(oBoxFile.FullName, Path.ChangeExtension(destinationFile.FullName, ".box"), oProgressStatus)
                End If
            Finally
                ' Runs even if a copy fails, so the registered progress entry is always completed.
                If (Not Me._ProgressProxy Is Nothing) Then
                    Me._ProgressProxy.Complete(oProgressStatus)
                End If
            End Try

            _loggerNormal.InfoFormat("Finished backup of Myob Company File '{0}' to '{1}'.", oSourceFile.FullName, destinationFile.FullName)
        End Sub

        ''' <summary>
        ''' Backs up the current opened dataFile (as specified via ConnectionPropertiesStronglyTyped
        ''' DatafilePathAndFilename) to the nominated fileName.
        ''' </summary>
        ''' <param name="destinationPathAndFilename">The file name to backup the current data file too. The folder the file
        ''' is backed up to
        ''' must already exist.</param>
        ''' <remarks>Throws an error if the connection is not closed - ie you must close connection before
        ''' backing up the underlying datafile.</remarks>
        Public Sub BackupTo(ByVal destinationPathAndFilename As String)
            ' Construct a fileInfo and use the other BackupTo() overload.
            BackupTo(New FileInfo(destinationPathAndFilename))
        End Sub


        ' Utility method used to copy source file to destination file through streams.
        Private Sub CopyFile(ByVal sourcePathAndFilename As String, ByVal destinationPathAndFilename As String, ByVal progress As IProgressStatus)

            Dim oSourceFile As FileStream = Nothing
            Dim oDestinationFile As FileStream = Nothing
            Dim iCopied As Integer
            Dim oBytes As Byte()

            oSourceFile = New FileStream(sourcePathAndFilename, FileMode.Open, FileAccess.Read, FileShare.Read)
            Try
                ' CreateNew throws IOException if the destination has appeared since BackupTo
                ' checked for it, so an existing file is never overwritten.
                oDestinationFile = New FileStream(destinationPathAndFilename, FileMode.CreateNew, FileAccess.Write, FileShare.None)
                Try

                    ' ReDim takes the upper bound, so this array holds 64 * 1024 + 1 = 65537
                    ' bytes. Each Read fills at most that many.
                    ReDim oBytes(64 * 1024)
                    iCopied = oSourceFile.Read(oBytes, 0, oBytes.Length)

                    While (iCopied > 0)
                        oDestinationFile.Write(oBytes, 0, iCopied)
                        ' Progress advances by the bytes copied, matching the byte total that
                        ' BackupTo gave the status.
                        progress.StepMany(iCopied)
                        iCopied = oSourceFile.Read(oBytes, 0, oBytes.Length)
                    End While

                Finally
                    ' The destination is flushed and closed even when a read or write fails, so a
                    ' partial copy can remain on disk.
                    oDestinationFile.Flush()
                    oDestinationFile.Close()
                End Try
            Finally
                oSourceFile.Flush()
                oSourceFile.Close()
            End Try
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            If (disposing) Then
            End If

            ' Closes the Odbc connection whether or not disposing is true. Unlike Close(), it
            ' leaves the cached values as they are.
            If (Not _MyobConn Is Nothing) Then
                ' Free shared resources
                _loggerNormal.InfoFormat("Closing connection to Myob file '{0}'.", ConnectionPropertiesStronglyTyped.DatafilePathAndFilename)
                _MyobConn.Close()
                _MyobConn.Dispose()
                _MyobConn = Nothing
            End If

            MyBase.Dispose(disposing)
        End Sub

#End Region

#Region "Connection Lifecycle (Open, Close) Methods"
        ''' <summary>
        ''' Opens a connection to Myob in the background and returns control immediately.
        ''' It will open Myob using a timeout of 5 minutes.
        ''' </summary>
        ''' <param name="connProp">The connection properties to open with.</param>
        ''' <remarks>Used to open MYOB to reserve resources while other startup functionality occurs.
        ''' A later call to Open() waits for the background opening to complete.</remarks>
        Public Shared Sub OpenInBackground(ByVal connProp As MyobFileConnectionProperties)
            OpenInBackground(connProp, New TimeSpan(0, 5, 0))
        End Sub

        ''' <summary>
        ''' Opens a connection to Myob in the background and returns control immediately.
        ''' </summary>
        ''' <param name="connProp">The connection properties to open with.</param>
        ''' <param name="timeout">Timeout before firing exception. Make sure this is NOT shorter than the time reqd 
        ''' for your user to choose a filename from the myob fileopen dialog.</param>
        ''' <remarks>Used to open MYOB to reserve resources while other startup functionality occurs.
        ''' A later call to Open() waits for the background opening to complete.</remarks>
        Public Shared Sub OpenInBackground(ByVal connProp As MyobFileConnectionProperties, ByVal timeout As TimeSpan)
            ' The background state is shared. A second call waits for the earlier thread to finish,
            ' then replaces the connection, timeout and thread, and Open() only waits for the newest
            ' thread. A separate MyobFileConnection is opened, never the caller's instance.
            If Not _BackgroundThread Is Nothing Then
                _BackgroundThread.Join()
            End If
            _BackgroundConnection = New MyobFileConnection(connProp)
            _BackgroundTimeout = timeout
            _BackgroundThread = New Thread(AddressOf BackgroundThread)
            _BackgroundThread.Name = "Myob open in background"
            _BackgroundThread.Priority = ThreadPriority.Lowest
            ' A background thread does not keep the process alive at exit.
            _BackgroundThread.IsBackground = True
            _BackgroundThread.Start()
        End Sub

        ''' <summary>
        ''' Opens MYOB in the background in separate thread.
        ''' </summary>
        ''' <remarks>Used to open MYOB to reserve resources while other startup functionality occurs.</remarks>
        Private Shared Sub BackgroundThread()
            ' Loggers are fetched by name because this shared method has no instance loggers.
            Dim oLoggerNormal As ILog = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Normal")
            Dim oLoggerDebug As ILog = LogManager.GetLogger("Cyvorix.Framework.MyobDb.Debug")
            Try
                oLoggerNormal.Info("Beginning opening of Myob in background.")
                _BackgroundConnection.OpenInternal(_BackgroundTimeout)
                oLoggerNormal.Info("Opening of Myob in background succeeded.")
            Catch ex As Exception
                ' Failures are only logged at debug level. The later Open() makes its own
                ' attempt and reports its own error.
                oLoggerDebug.Debug("Opening of Myob in background failed: " & ex.Message)
            Finally
                ' Always disposed when the attempt ends, so no opened connection is ever handed to
                ' a caller.
                If (Not _BackgroundConnection Is Nothing) Then
                    _BackgroundConnection.Dispose()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Opens this connection's properties in the background with a default timeout of 5 minutes.
        ''' </summary>
        ''' <param name="timeout">Timeout in milliseconds.</param>
        Public Sub OpenInBackground(Optional ByVal timeout As Integer = 300000)
            If ConnectionProperties Is Nothing Then
                Throw New InvalidOperationException("You must set the ConnectionProperties property before opening the connection to Myob.")
            End If

            ' timeout is in milliseconds, so the default 300000 is 5 minutes. This instance stays
            ' closed; a separate connection with the same properties is opened.
            OpenInBackground(ConnectionPropertiesStronglyTyped, New TimeSpan(0, 0, 0, 0, timeout))
        End Sub

        Public Overrides Sub OpenWithRetry(ByVal noAttempts As Integer, ByVal delayBetweenAttempts As TimeSpan)

            Dim oConnectionOpened As Boolean = False

            ' At least one attempt is always made, because the loop test comes after the body. A
            ' connection that is already open needs no attempt.
            If Not Me.State = ConnectionState.Open Then
                Dim iAttempt As Integer = 0
                Do
                    Try
                        _loggerNormal.InfoFormat("Attempt #{0}/{1} of opening MYOB file...", (iAttempt + 1).ToString, noAttempts.ToString)
                        Me.Open()
                        oConnectionOpened = True
                        Exit Do
                    Catch ex As OdbcException
                        ' Retries depend on substrings of the driver's message, so these strings
                        ' must match the driver's text character for character. Any other
                        ' OdbcException ends the loop at once, and so does a non-Odbc exception
                        ' such as MyobVersionException from Open().
                        If ex.Message.IndexOf("An initialisation error with the MYOB application has occurred") <> -1 Then
                            ' No sleep follows the final attempt. For example, 3 attempts with a
                            ' 10-second delay sleep at most twice, 20 seconds in all.
                            If Not iAttempt + 1 = noAttempts Then
                                _loggerNormal.ErrorFormat("Attempt at opening file was unsuccessful. Application will retry in {0} seconds.", delayBetweenAttempts.TotalSeconds.ToString)
                                Thread.Sleep(delayBetweenAttempts)
                            Else
                                _loggerNormal.Error("Attempt at opening file was unsuccessful. This was the last attempt. Application will now throw an exception.")
                            End If
                        ElseIf ex.Message.IndexOf("The company file could not be opened. Make sure no other applications are using the company file then try connnecting again") <> -1 Then
                            If Not iAttempt + 1 = noAttempts Then
                                _loggerNormal.ErrorFormat("Attempt at opening file was unsuccessful. Application will retry in {0} seconds.", delayBetweenAttempts.TotalSeconds.ToString)
                                Thread.Sleep(delayBetweenAttempts)
                            Else
                                _loggerNormal.Error("Attempt at opening file was unsuccessful. This was the last attempt. Application will now throw an exception.")
                            End If
                        Else
                            _loggerNormal.ErrorFormat("The exception was not of the excluded types. This exception will now be thrown.{0}The message was '{1}'.", Environment.NewLine, ex.Message)
                            Throw
                        End If
                    Finally
                        ' Finally also runs on Exit Do, so iAttempt counts the successful attempt
                        ' as well.
                        iAttempt += 1
                    End Try

                Loop Until oConnectionOpened OrElse iAttempt >= noAttempts

            Else
                oConnectionOpened = True
            End If

            If Not oConnectionOpened Then
                Throw New InvalidOperationException(String.Format("Could not open MYOB File after {0} attempts.", noAttempts))
            End If

        End Sub

        ''' <summary>
        ''' Opens the connection with the default timeout.
        ''' </summary>
        ''' <remarks>Opens a licensed connection to Myob.</remarks>
        Public Overrides Sub Open()
            Open(DefaultTimeout)
        End Sub

        ''' <summary>
        ''' Opens the connection with the given timeout.
        ''' </summary>
        ''' <remarks>Waits for any background opening to complete first.</remarks>
        Public Overrides Sub Open(ByVal timeout As TimeSpan)

            ' Waits with no time limit of its own; the background attempt is bounded by its own
            ' retry deadline. Clearing the field means later Open() calls do not wait again.
            If Not _BackgroundThread Is Nothing Then
                _loggerDebug.Debug("Waiting for background opening of Myob to complete.")
                _BackgroundThread.Join()
                _BackgroundThread = Nothing
            End If

            OpenInternal(timeout)
        End Sub

        ''' <summary>
        ''' Opens a connection to MYOB.
        ''' </summary>
        ''' <remarks>
        ''' If connection is open, do nothing.
        ''' If connection not open, try to open, retrying while Myob is not running until the timeout passes.
        ''' Then checks the driver version and country, and sets the card identify by and
        ''' duplicate insert settings.
        ''' </remarks>
        Private Sub OpenInternal(ByVal timeout As TimeSpan)
            ' Calling this on an open connection does nothing, including no repeat of the version
            ' and country checks.
            If Not _MyobConn Is Nothing AndAlso _MyobConn.State = ConnectionState.Open Then
                ' Already open, nothing to do
            Else
                Dim oOpened As Boolean
                Dim dtTimeOut As DateTime
                oOpened = False

                ' The deadline is fixed once, before the loop. It is only compared after a failed
                ' attempt, so the loop can run past it by up to one attempt.
                dtTimeOut = DateTime.Now.Add(timeout)

                _loggerNormal.InfoFormat("Opening new connection to Myob file '{0}'.", ConnectionPropertiesStronglyTyped.DatafilePathAndFilename)

                ' Masks the values of PWD, PASSWORD and KEY up to the next ';' before logging. For
                ' example, "UID=u;PWD=p;" is logged as "UID=u;PWD=*****;". \b leaves names that
                ' merely end in these words unmasked. If() supplies an empty string because
                ' Regex.Replace throws on Nothing.
                _loggerDebug.Debug(Regex.Replace(If(ConnectionProperties.ToConnectionString, String.Empty), "(\b(?:PWD|PASSWORD|KEY)\s*=)[^;]*", "$1*****", RegexOptions.IgnoreCase))

                Dim i As Integer
                i = 1
                ' Only native error 20067 (Myob not running) is retried, immediately and without
                ' delay, until the deadline passes. Any other OdbcException is rethrown on the
                ' first failure.
                While Not oOpened

                    Try
                        _loggerDebug.DebugFormat("Attempt to open Myob #{0}...", i.ToString)

                        ' A new OdbcConnection is built for each attempt, from the current
                        ' connection properties.
                        _MyobConn = New OdbcConnection(ConnectionProperties.ToConnectionString())

                        ' 120 seconds is the login wait allowed for each attempt.
                        _MyobConn.ConnectionTimeout = 120

                        ' Captured just before Open() because the process-wide current directory
                        ' can change during the open. Relative paths elsewhere in the process
                        ' would follow that change unless it is restored.
                        Dim sWorkingDirectory As String = Environment.CurrentDirectory

                        _MyobConn.Open()

                        _loggerDebug.Debug("Attempt was successful!")
                        oOpened = True

                        If Not sWorkingDirectory = Environment.CurrentDirectory Then
                            If _RestoreWorkingDirectory Then
                                _loggerDebug.DebugFormat("Working folder was changed to '{0}', restoring to '{1}'.", Environment.CurrentDirectory, sWorkingDirectory)
                                Environment.CurrentDirectory = sWorkingDirectory
                            Else
                                _loggerDebug.DebugFormat("Working folder was changed to '{0}'.", Environment.CurrentDirectory)
                            End If
                        End If
                    Catch ex As OdbcException
                        _loggerDebug.DebugFormat("Attempt to open #{0} failed.", i.ToString)
                        Dim oError As OdbcError
                        Dim fFound As Boolean = False
                        For Each oError In ex.Errors
                            If oError.NativeError = 20067 Then
                                _loggerDebug.DebugFormat("Reason Failed: Myob not running error (20067).")
                                fFound = True
                                If DateTime.Compare(DateTime.Now, dtTimeOut) > 0 Then
                                    Throw
                                End If
                                Exit For
                            End If
                        Next

                        If Not fFound Then
                            _loggerDebug.DebugFormat("Reason Failed: other error:{0}", ex.ToString)
                            ' some other error
                            Throw

                        End If
                    End Try

                    i += 1
                End While

                ' The checks below read the company file info, so they only run once the
                ' connection is open.
                If Not _MyobConn Is Nothing AndAlso _MyobConn.State = ConnectionState.Open Then
                    _CompanyFileInfo = New MyobCompanyFileInfo(Me)
                    _loggerDebug.DebugFormat("Schema version {0}, datafile country {1}, driver build number {2}.", Me.SchemaVersion, Me.CountryCode, Me.DriverBuildNumber)

                    ' Must have Odbc driver version 6.0 or newer
                    If (Me.DriverBuildNumber < 604) Then
                        ' Closed before throwing so that a rejected connection does not stay open;
                        ' the country check below does the same.
                        Me.Close()
                        Throw New MyobVersionException("Unable to open connection to Myob: Odbc version is not supported, you must run Odbc 6.0 or newer.", Me.CompanyFileInfo)

                    End If

                    ' Must have Australian or New Zealand datafile
                    If (Not (Me.CountryCode = "AUS" OrElse Me.CountryCode = "NZ")) Then
                        Me.Close()
                        Throw New MyobVersionException("Unable to open connection to Myob: country not supported, you must run against Australian or New Zealand data files.", Me.CompanyFileInfo)
                    End If

                    ' Explicit property values are kept as they are. NotSet falls back to CardID
                    ' and Update, which are sent to the open connection as IDENTIFYBY and
                    ' DUPLICATES commands.
                    _CardIdentifyBy = Me.ConnectionPropertiesStronglyTyped.CardIdentifyBy

                    If (_CardIdentifyBy = MyobConnectionCardIdentifyByEnum.NotSet AndAlso Me.DriverBuildNumber >= 604) Then
                        SetCardIdentifyBy(MyobConnectionCardIdentifyByEnum.CardID)
                    End If

                    _DuplicateInsert = Me.ConnectionPropertiesStronglyTyped.DuplicateInserts
                    If (_DuplicateInsert = MyobConnectionDuplicateInsertEnum.NotSet AndAlso Me.DriverBuildNumber >= 604) Then
                        SetDuplicateInsert(MyobConnectionDuplicateInsertEnum.Update)
                    End If

                    _loggerNormal.Info("Opened connection to Myob file successfully.")

                    ' This only warns; the open still succeeds.
                    If Environment.Version.Major = 2 AndAlso Environment.Version.Revision < 832 AndAlso Me.ConnectionPropertiesStronglyTyped.AccessType = MyobConnectionAccessTypeEnum.Write Then
                        _loggerNormal.WarnFormat("The Myob Odbc driver does not return errors when writing to Myob even when errors occur, when running under the .NET 2.0 framework. To avoid this issue apply the KB928365 update. The full version of your version of .NET is '{0}'", Environment.Version)
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Manually closes  the connection.
        ''' </summary>
        ''' <remarks>
        ''' This method is the counterpart to the Open() method it provides a way to explicitly close the
        ''' connection. Cached connection values are cleared.
        ''' </remarks>
        Public Overrides Sub Close()
            If _MyobConn Is Nothing Then
                ' Okay do nothing
            Else

                ' Release connection
                _loggerNormal.InfoFormat("Closing connection to Myob file '{0}'.", ConnectionPropertiesStronglyTyped.DatafilePathAndFilename)

                ' Clearing the cached values means nothing learned on this connection is reported
                ' for the next one.
                _MyobConn.Close()
                _MyobConn = Nothing

                ' Clear caches
                _ApplicationType = MyobApplicationEnum.NotSet
                _CardIdentifyBy = MyobConnectionCardIdentifyByEnum.NotSet
                _ConditionalIndexes = MyobConnectionConditionalIndexesEnum.NotSet
                _DuplicateInsert = MyobConnectionDuplicateInsertEnum.NotSet
                _CompanyFileInfo = Nothing
            End If
        End Sub

#End Region

#Region "Read Methods: DataTables, RecordSets, DataReaders (untyped) and Scalars"

#Region "DataTable Reading"

        ''' <summary>
        ''' Reads records from the MYOB data file using an ADO.Net command object and returns the result as an ADO.Net DataTable.
        ''' </summary>
        ''' <param name="query">Command object that contains what to read from MYOB (via the .CommandText property). The
        ''' Connection and Transaction properties for the command are automatically set if they are null.</param>
        ''' <returns>DataTable containing the queried records.</returns>
        ''' <remarks>This is the lowest level read method for data tables; the other read methods call it.</remarks>
        <ComVisible(False)> _
        Public Overrides Function ReadDataTable(ByVal query As System.Data.Odbc.OdbcCommand) As System.Data.DataTable

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to read record(s): connection to MYOB is not open. You must call the Open() method before reading records from MYOB.")
            End If

            ' Validate query text
            If Not query.CommandText.Trim.ToLower.IndexOf("select") = 0 Then
                ' Only the start of the trimmed, lower-cased text is checked. Leading whitespace
                ' and any letter case pass, and nothing after the first word is inspected.
                Throw New ArgumentException("Unable to excecute query: read queries must be select queries and the select statement must be the first command in the query.", "query")
            End If

            ' Auto set the connection and transaction if they are null
            If (query.Connection Is Nothing) Then
                _loggerDebug.Debug("Auto setting Connection property on command object.")
                query.Connection = _MyobConn
            End If

            ' A transaction is attached only while a write has one open; otherwise the command
            ' runs without one.
            If (Not _Trans Is Nothing AndAlso query.Transaction Is Nothing) Then
                _loggerDebug.Debug("Auto setting Transaction property on command object.")
                query.Transaction = _Trans
            End If

            ' Validate runs on correct Myob connection
            If Not query.Connection Is _MyobConn Then
                ' A command built for another OdbcConnection is rejected rather than run against
                ' it.
                Throw New ArgumentException("Unable to execute query: command object's Connection is not the same as the Myob Connection object's underlying Odbc Connection. Set the Connection property to null and the correct Myob connection will automatically be set.", "query")
            End If

            _loggerDebug.Debug("Reading data from Myob as Ado.Net DataTable.")
            _loggerDebug.DebugFormat("Query: {0}", CommandToString(query))

            ' Set up a table with columns from the reader's schema
            Dim oDt As New System.Data.DataTable
            ' Unbounded progress, because the row count is unknown until the reader is exhausted.
            Dim oProgress As New UnboundedProgressStatus(Me._ProgressProxy, Me.GetType.FullName & ".ReadDataTable", 100)
            If Not Me._ProgressProxy Is Nothing Then
                Me._ProgressProxy.Register(oProgress)
            End If
            oProgress.Status = "Reading records from Myob."

            Try
                ' SingleResult means only the first result set is read.
                Dim oReader As OdbcDataReader = query.ExecuteReader(CommandBehavior.SingleResult)
                Try
                    Dim oDataType As DataTable = oReader.GetSchemaTable

                    ' Map schema properties.
                    For Each oRow As DataRow In oDataType.Rows
                        Dim oCol As New DataColumn

                        oCol.ColumnName = CType(oRow("ColumnName"), String)
                        oCol.DataType = CType(oRow("DataType"), Type)
                        ' Columns are read-only; the other DataColumn defaults are kept, including
                        ' AllowDBNull True and MaxLength -1.
                        oCol.ReadOnly = True

                        oDt.Columns.Add(oCol)
                    Next

                    ' Load data
                    oProgress.Status = "Reading {Current} records from Myob."
                    ' One buffer serves every row. Rows.Add copies its values into a new DataRow,
                    ' so overwriting the buffer on the next Read does not alter earlier rows.
                    Dim oData(oReader.FieldCount - 1) As Object

                    While (oReader.Read)
                        'Odbc reader reads the values into the supplied array
                        oReader.GetValues(oData)
                        oDt.Rows.Add(oData)
                        oProgress.Step()
                    End While


                Finally
                    If oReader IsNot Nothing Then
                        oReader.Close()
                    End If
                End Try

            Finally
                If Not Me._ProgressProxy Is Nothing Then
                    Me._ProgressProxy.Complete(oProgress)
                End If
            End Try

            _loggerDebug.DebugFormat("Read {0} rows from Myob.", oDt.Rows.Count)

            Return oDt

        End Function

        ''' <summary>
        ''' Reads records from the MYOB data file using an SQL query and returns the result as an ADO.Net DataTable.
        ''' </summary>
        ''' <param name="query">SQL query to read from MYOB. This query must be an SQL SELECT query. Fields can contain
        ''' either table specific column names (ie the column name in the table, not the ColumnDisplayName) or aliases
        ''' (AS below).</param>
        ''' <returns>DataTable containing the queried records.</returns>
        ''' <remarks>
        ''' Translates the query into a Command object and uses the other read method.
        ''' </remarks>
        <ComVisible(False)> _
        Public Overrides Function ReadDataTable(ByVal query As String) As System.Data.DataTable

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to read record(s): connection to MYOB is not open. You must call the Open() method before reading records from MYOB.")
            End If

            ' Create a command and populate it so we can use the underlying read method above.
            Dim oCmd As New OdbcCommand(query, _MyobConn, _Trans)

            Try
                ' The command carries _Trans, so a read made during a write transaction runs
                ' inside it. The command is disposed once the table is built.
                Return ReadDataTable(oCmd)
            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                End If
            End Try
        End Function


        ''' <summary>
        ''' Reads records from the MYOB data file using an SQL query and returns the result as a strongly typed
        ''' ADO.Net DataTable. The passed in type must be a subtype of DataTable.
        ''' </summary>
        ''' <param name="query">SQL query to read from MYOB. This query must be an SQL SELECT query. Fields can contain
        ''' either table specific column names (ie the column name in the table, not the ColumnDisplayName) or aliases
        ''' (AS below).</param>
        ''' <param name="tableType">A type (ie typeOf a DataTable, not typeof an instance) representing the table's
        ''' columns. The type must be a subtype of DataTable or a DataTable</param>
        ''' <returns>DataTable containing the queried records of the type of the table type passed in.</returns>
        ''' <remarks>
        ''' No auto generated queries are provided - you must provide these yourself.
        ''' </remarks>
        <ComVisible(False)> _
        Public Overrides Function ReadDataTable(ByVal query As String, ByVal tableType As Type) As System.Data.DataTable
            ' IsSubclassOf is False for GetType(DataTable) itself, so only types derived from
            ' DataTable pass.
            If Not tableType.IsSubclassOf(GetType(DataTable)) Then
                Throw New ArgumentException("tableType argument must be a subtype of Data.DataTable or an instance of Data.DataTable.", "tableType")
            End If

            ' Create a command and populate it so we can use the underlying read method above.
            Dim oCmd As New OdbcCommand(query, _MyobConn, _Trans)
            Try
                ' Strongly cast the data table the underling data reader will use.
                Return StronglyTypeDatatable(tableType, ReadDataTable(query))
            Finally
                oCmd.Dispose()
            End Try
        End Function

        <ComVisible(False)> _
        Public Overrides Function ReadDataTable(ByVal query As OdbcCommand, ByVal tableType As Type) As System.Data.DataTable
            If Not tableType.IsSubclassOf(GetType(DataTable)) Then
                Throw New ArgumentException("tableType argument must be a subtype of Data.DataTable or an instance of Data.DataTable.", "tableType")
            End If

            ' Strongly cast the data table the underling data reader will use.
            Return StronglyTypeDatatable(tableType, ReadDataTable(query))
        End Function

#End Region

#Region "Recordset Reading"

        ''' <summary>
        ''' Reads records from the MYOB data file using an SQL query and returns the result as an Ado RecordSet.
        ''' </summary>
        ''' <param name="query">SQL query to read from MYOB. This query must be an SQL SELECT query.</param>
        ''' <returns>A Ado RecordSet that contains the queried records.</returns>
        ''' <remarks>
        ''' Calls the ReadDataTable() method (and reads field schema information back from the table)
        ''' and then populates a new
        ''' Ado RecordSet with the queried records.
        ''' </remarks>
        Public Overrides Function ReadRecordSet(ByVal query As String) As ADODB.Recordset

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to read record(s): connection to MYOB is not open. You must call the Open() method before reading records from MYOB.")
            End If

            ' Validate query text
            If Not query.Trim.ToLower.IndexOf("select") = 0 Then
                Throw New ArgumentException("Unable to excecute query: read queries must be select queries and the select statement must be the first command in the query.", "query")
            End If

            _loggerDebug.Debug("Reading data from Myob as ADO RecordSet.")
            _loggerDebug.DebugFormat("Query: {0}", query)


            ' Read the data as a datatable
            Dim oDT As DataTable = ReadDataTable(query)

            ' Convert the table's schema into an Ado RecordSet schema, set a few properties for disconnected work and
            ' populate with query results.
            Dim oRecordSet As ADODB.Recordset = New ADODB.RecordsetClass
            ' A client-side cursor lets the recordset be built without a data source and used
            ' while disconnected.
            oRecordSet.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            ' Add field schema to the recordset
            For Each oCol As DataColumn In oDT.Columns
                Dim oColAttr As ADODB.FieldAttributeEnum
                If oCol.AllowDBNull Then
                    oColAttr = ADODB.FieldAttributeEnum.adFldIsNullable
                Else
                    oColAttr = ADODB.FieldAttributeEnum.adFldUnspecified
                End If

                ' Columns from ReadDataTable keep the DataColumn defaults, so every field is
                ' appended as nullable, with MaxLength -1 as its defined size.
                oRecordSet.Fields.Append(oCol.ColumnName, AdodbTypeFromType(oCol.DataType), oCol.MaxLength, oColAttr)
            Next

            ' Open and Add records
            oRecordSet.Open(CursorType:=ADODB.CursorTypeEnum.adOpenStatic, LockType:=ADODB.LockTypeEnum.adLockOptimistic)
            ' Values are copied by column position, which relies on the fields having been
            ' appended in table column order.
            For Each oRow As DataRow In oDT.Rows
                oRecordSet.AddNew()
                For i As Integer = 0 To oDT.Columns.Count - 1
                    oRecordSet.Fields(i).Value = oRow.Item(i)
                Next
            Next
            ' Leaves the cursor on the first record for the caller.
            If oDT.Rows.Count > 0 Then
                oRecordSet.MoveFirst()
            End If

            _loggerDebug.DebugFormat("Read {0} rows from Myob.", oRecordSet.RecordCount)
            Return oRecordSet
        End Function

#End Region

#Region "Refetch Methods"

        ''' <summary>
        ''' Executes the refetch query to get the ID that was assigned to the current record.
        ''' </summary>
        ''' <param name="record">The record to refetch the Id for.</param>
        ''' <returns>The ID that was assigned to the current Record.</returns>
        Public Overrides Function RefetchId(ByVal record As WriteModel.MyobRecord) As Integer

            _loggerDebug.Debug("Refetching Id.")

            If record.Table.Refetcher Is Nothing Then
                _loggerNormal.WarnFormat("Unable to refetch Id for record '{0}': no refetcher was specified in the schema.", record.ToString)
                ' Nothing returned from an Integer function gives 0, so a record whose table has
                ' no refetcher gets ID 0.
                Return Nothing
            Else
                Dim re As OdbcCommand = record.Table.Refetcher.GetRefetchQuery(record)
                If re Is Nothing Then
                    _loggerNormal.WarnFormat("Unable to refetch Id for record '{0}': refetcher did not return a query.", record.ToString)
                    Return Nothing
                End If

                Dim id As Integer = ReadScalarInt32(re)

                _loggerDebug.DebugFormat("Refetched Id: {0}", id)
                Return id

            End If


        End Function

#End Region

#Region "Single value reading"

        ''' <summary>
        ''' Reads a single value from the MYOB data file using an SQL query and returns the result as an Object (or Nothing
        ''' if the value returned by Myob was null).
        ''' </summary>
        ''' <param name="query">SQL query to read from MYOB. This query must be an SQL SELECT query.</param>
        ''' <returns>Object representing the return value or Nothing if the returned value by Myob is null.</returns>
        ''' <remarks>
        ''' Translates the query into a Command object and uses the other read method.
        ''' </remarks>
        Public Overrides Function ReadScalar(ByVal query As String) As Object

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to read record(s): connection to MYOB is not open. You must call the Open() method before reading records from MYOB.")
            End If

            ' Create a command and populate it so we can use the underlying read method above.
            Dim oCmd As New OdbcCommand(query, _MyobConn, _Trans)

            Try
                Return ReadScalar(oCmd)
            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                End If
            End Try
        End Function

        ''' <summary>
        ''' Reads a single value from the MYOB data file using an ADO.Net command object and returns the result as an
        ''' Object (or Nothing if the value returned by Myob was null).
        ''' </summary>
        ''' <param name="query">Command object that contains what to read from MYOB (via the .CommandText property). The
        ''' Connection and Transaction properties for the command are automatically set if they are null.</param>
        ''' <returns>Object representing the return value or Nothing if the returned value by Myob is null.</returns>
        ''' <remarks>This is the lowest level scalar read method; the other scalar read methods call it.</remarks>
        Public Overrides Function ReadScalar(ByVal query As System.Data.Odbc.OdbcCommand) As Object

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to read record(s): connection to MYOB is not open. You must call the Open() method before reading records from MYOB.")
            End If

            ' Validate query text
            If Not query.CommandText.Trim.ToLower.IndexOf("select") = 0 Then
                Throw New ArgumentException("Unable to excecute query: read queries must be select queries and the select statement must be the first command in the query.", "query")
            End If

            ' Auto set the connection and transaction if they are null
            If (query.Connection Is Nothing) Then
                _loggerDebug.Debug("Auto setting Connection property on command object.")
                query.Connection = _MyobConn
            End If

            If (Not _Trans Is Nothing AndAlso query.Transaction Is Nothing) Then
                _loggerDebug.Debug("Auto setting Transaction property on command object.")
                query.Transaction = _Trans
            End If

            ' Validate runs on correct Myob connection
            If Not query.Connection Is _MyobConn Then
                Throw New ArgumentException("Unable to execute query: command object's Connection is not the same as the Myob Connection object's underlying Odbc Connection. Set the Connection property to null and the correct Myob connection will automatically be set.", "query")
            End If

            _loggerDebug.Debug("Reading scalar data from Myob.")
            _loggerDebug.DebugFormat("Query: {0}", CommandToString(query))

            ' ExecuteScalar returns Nothing when there are no rows and DBNull for a null value.
            ' Both reach the caller as Nothing, so an empty result and a null column cannot be
            ' told apart.
            Dim oResult As Object = query.ExecuteScalar()
            If (TypeOf oResult Is System.DBNull) Then
                Return Nothing
            Else
                Return oResult
            End If

        End Function

        Public Overrides Function ReadScalarDateTime(ByVal query As String) As Date

            Dim oValue As Object = Me.ReadScalar(query)

            ' A null value and an empty result both throw MyobStrongTypingException; the other
            ' typed scalar readers follow the same rule.
            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return date time value as the value returned was Null.")
            End If

            ' Convert.ToDateTime returns a DateTime unchanged and parses a string with the current
            ' culture.
            Return Convert.ToDateTime(oValue)

        End Function

        Public Overrides Function ReadScalarDateTime(ByVal query As System.Data.Odbc.OdbcCommand) As Date

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return date time value as the value returned was Null.")
            End If

            Return Convert.ToDateTime(oValue)

        End Function

        Public Overrides Function ReadScalarDecimal(ByVal query As String) As Decimal

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return decimal value as the value returned was Null.")
            End If

            Return Convert.ToDecimal(oValue)

        End Function

        Public Overrides Function ReadScalarDecimal(ByVal query As System.Data.Odbc.OdbcCommand) As Decimal

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return decimal value as the value returned was Null.")
            End If

            Return Convert.ToDecimal(oValue)

        End Function

        Public Overrides Function ReadScalarDouble(ByVal query As String) As Double

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return double value as the value returned was Null.")
            End If

            Return Convert.ToDouble(oValue)

        End Function

        Public Overrides Function ReadScalarDouble(ByVal query As System.Data.Odbc.OdbcCommand) As Double

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return double value as the value returned was Null.")
            End If

            Return Convert.ToDouble(oValue)

        End Function

        Public Overrides Function ReadScalarInt32(ByVal query As String) As Integer

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return int32 value as the value returned was Null.")
            End If

            ' Convert.ToInt32 rounds decimal and double values half to even, so 2.5 gives 2 and
            ' 3.5 gives 4. Values outside the Integer range throw OverflowException.
            Return Convert.ToInt32(oValue)

        End Function

        Public Overrides Function ReadScalarInt32(ByVal query As System.Data.Odbc.OdbcCommand) As Integer

            Dim oValue As Object = Me.ReadScalar(query)

            If (oValue Is Nothing) Then
                Throw New MyobStrongTypingException("Unable to return int32 value as the value returned was Null.")
            End If

            Return Convert.ToInt32(oValue)

        End Function

        Public Overrides Function ReadScalarString(ByVal query As String) As String
            ' CType to String returns Nothing for a null or missing value and converts other
            ' types; for example, an integer 5 becomes "5".
            Return CType(Me.ReadScalar(query), String)
        End Function

        Public Overrides Function ReadScalarString(ByVal query As System.Data.Odbc.OdbcCommand) As String
            Return CType(Me.ReadScalar(query), String)
        End Function

#End Region

#End Region


#Region "Write Methods: Validate, Prepare and Write methods"

        ''' <summary>
        ''' Writes a single record to MYOB.
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <remarks>Throws a MyobDataException with a description of the error if an error occurs. The property
        ''' LastWriteErrors is set also (and reset at the beginning of each WriteRecord() and WriteRecords() method
        ''' call).
        ''' </remarks>
        Public Overrides Sub WriteRecord(ByVal record As MyobRecord)

            ' Validate connection state
            If Me.ConnectionPropertiesStronglyTyped.AccessType <> MyobConnectionAccessTypeEnum.Write Then
                Throw New InvalidOperationException("Unable to write record(s): connection access type is not set to 'write'.")
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is not open. You must call the Open() method before writing records to MYOB.")
            End If

            ' Go for it then
            _loggerDebug.Debug("Writing single record to Myob.")

            ' Both collections are cleared first, so they describe only this call.
            Me.ClearMyobErrors()
            Me.ClearMyobSuccessful()

            _LastWriteMethodType = WriteMethodType.NormalWrite

            WriteRecordInternal(record)

            ' Warnings are removed before the severity test below. Errors below WriteFailure never
            ' cause a throw.
            Me.SuppressWarnings()

            _loggerDebug.Debug("Writing record completed.")

            If (LastWriteErrors.MostSeriousErrorType >= MyobErrorType.WriteFailure) Then
                _loggerDebug.Debug("At least one record attempted to be written failed.")
                Throw New MyobDataException("There was at least one record attempted to be written that failed. Please check the connection LastWriteErrors collection for details of the error:" & Environment.NewLine & LastWriteErrors.ToString)
            End If

        End Sub


        ''' <summary>
        ''' Writes many records to MYOB. Should be used for bulk inserts (of large amounts of data).
        ''' </summary>
        ''' <param name="records">Array of records to write.</param>
        ''' <remarks>
        ''' Throws a MyobDataException with a description of the error if an error occurs. The property
        ''' LastWriteErrors is set also (and reset at the beginning of each WriteRecord() and WriteRecords()
        ''' method
        ''' call). 
        ''' </remarks>
        Public Overrides Sub WriteRecords(ByVal records() As MyobRecord)

            ' Validate connection state
            If Me.ConnectionPropertiesStronglyTyped.AccessType <> MyobConnectionAccessTypeEnum.Write Then
                Throw New InvalidOperationException("Unable to write record(s): connection access type is not set to 'write'.")
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is not open. You must call the Open() method before writing records to MYOB.")
            End If

            ' Go for it then
            _loggerDebug.Debug("Writing many record to Myob.")
            _loggerDebug.DebugFormat("Record count: {0}", records.Length)

            Me.ClearMyobErrors()
            Me.ClearMyobSuccessful()

            _LastWriteMethodType = WriteMethodType.NormalWrite
            Dim sb As New List(Of MyobRecord)

            'only add the first record of a multi line table (others recs of a multi line table will be handled internally)
            For Each rec As MyobRecord In records
                ' Line-item records of multi-line tables are skipped. They are written through
                ' their header's LineItems, and DoWriteQuery rejects them when passed directly.
                If Not (rec.Table.TableInfo.MultiLine = True AndAlso Not rec.IsFirstMultiLineRecord) Then
                    sb.Add(rec)
                End If
            Next


            ' Progress counts the records actually written, after the line-item filter.
            Dim oProgress As New BoundedProgressStatus(Me._ProgressProxy, Me.GetType.FullName & ".WriteRecords", sb.Count)
            oProgress.Status = "Writing to Myob {Current} of {Last}."
            If Not Me._ProgressProxy Is Nothing Then
                _loggerDebug.Debug("Using progress proxy for writing.")
                Me._ProgressProxy.Register(oProgress)

            End If

            Try
                For Each rec As MyobRecord In sb
                    ' A failed record does not stop the loop; each remaining record is still tried
                    ' in its own transaction.
                    Dim iErrorCountBeforeWrite As Integer = Me.LastWriteErrors.Count
                    Me.WriteRecordInternal(rec)
                    oProgress.Step()

                    ' Attach an Odbc error thrown by the Myob odbc driver to the record being written
                    If Me.LastWriteErrors.Count > iErrorCountBeforeWrite AndAlso Me.LastWriteErrors.LastError.Type = MyobErrorType.OdbcError Then
                        _loggerDebug.Debug("An Odbc error was returned from Myob. Aborting further writes.")
                        _loggerDebug.DebugFormat("Odbc error: {0}", Me.LastWriteErrors.LastError.ToString)
                        Dim oError As MyobError = Me.LastWriteErrors.LastError
                        ' A copy of the error that carries rec is attached to the record and added
                        ' to LastWriteErrors next to the original.
                        Dim oErrorWithRec As New MyobError(oError.Type, oError.Number, oError.Description, rec)
                        rec.ErrorInternal = oErrorWithRec
                        Me.AddMyobError(oErrorWithRec)

                    End If

                Next

            Finally
                If Not Me._ProgressProxy Is Nothing Then
                    _loggerDebug.Debug("Finished using progress proxy for writing.")
                    Me._ProgressProxy.Complete(oProgress)
                End If
            End Try

            Me.SuppressWarnings()

            _loggerDebug.Debug("Writing records completed.")

            If (LastWriteErrors.MostSeriousErrorType >= MyobErrorType.WriteFailure) Then
                _loggerDebug.Debug("At least one record attempted to be written failed.")
                Throw New MyobDataException("There was at least one record attempted to be written that failed. Please check the connection LastWriteErrors collection for details of the error:" & Environment.NewLine & LastWriteErrors.ToString)
            End If

        End Sub

        ''' <summary>
        ''' Writes many records to MYOB. Should be used for bulk inserts (of large amounts of data).
        ''' </summary>
        ''' <param name="records">The records to write.</param>
        ''' <remarks>
        ''' Throws a MyobDataException with a description of the error if an error occurs. The property
        ''' LastWriteErrors is set also (and reset at the beginning of each WriteRecord() and WriteRecords()
        ''' method call).
        ''' </remarks>
        Public Overrides Sub WriteRecords(ByVal records As WriteModel.MyobRecordCollection)

            ' Validate connection state
            If Me.ConnectionPropertiesStronglyTyped.AccessType <> MyobConnectionAccessTypeEnum.Write Then
                Throw New InvalidOperationException("Unable to write record(s): connection access type is not set to 'write'.")
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is not open. You must call the Open() method before writing records to MYOB.")
            End If

            ' Build an array of records and call the underlying write method above.
            WriteRecords(records.ToArray())

        End Sub

        ''' <summary>
        ''' Writes many records to MYOB. Should be used for bulk inserts (of large amounts of data).
        ''' </summary>
        ''' <param name="queue">The records to write.</param>
        ''' <remarks>
        ''' Throws a MyobDataException with a description of the error if an error occurs. The property LastWriteErrors
        ''' is set also (and reset at the beginning of each WriteRecord() and WriteRecords() method call).
        ''' </remarks>
        Public Overrides Sub WriteQueue(ByVal queue As MyobWriteQueue)

            ' Validate connection state
            If Me.ConnectionPropertiesStronglyTyped.AccessType <> MyobConnectionAccessTypeEnum.Write Then
                Throw New InvalidOperationException("Unable to write record(s): connection access type is not set to 'write'.")
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is not open. You must call the Open() method before writing records to MYOB.")
            End If

            ' Call the underlying write method above.
            WriteRecords(queue.Records)

        End Sub

#Region "Write with batch commits Methods"
        ''' <summary>
        '''  Writes many records to MYOB, committing them in batches.
        ''' </summary>
        ''' <param name="records">The records to write.</param>
        ''' <param name="batchAmount">The number of records to have as a batch.</param>
        ''' <remarks>Throws a MyobDataException with a description of the error if an error occurs.</remarks> 
        Public Overrides Sub WriteRecordsWithBatchCommit(ByVal records() As WriteModel.MyobRecord, ByVal batchAmount As Integer)

            ' Validate: Ensure connection state is writeable and open
            If Me.ConnectionPropertiesStronglyTyped.AccessType <> Common.MyobConnectionAccessTypeEnum.Write Then
                Throw New InvalidOperationException("Unable to write record(s): connection access type is not set to 'write'.")
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is not open. You must call the Open() method before writing records to MYOB.")
            End If

            'Validate: Ensure RefetchIds parameter is not set to True. As refetch is not currently supported for this method
            If RefetchIds Then
                ' Ids are refetched one record at a time in WriteRecordInternal. This method
                ' writes through DoBatchCommit, which has no refetch step.
                Throw New InvalidOperationException("Cannot write records with a batch commit if the RefetchIds parameter is set to True. Refetch not supported in this write method.")
            End If

            ' Validate: Ensure batchAMount is 1 or greater.
            If batchAmount < 1 Then
                Throw New InvalidOperationException(String.Format("Batch Amount must be 1 or greater. Amount supplied was {0}.", batchAmount.ToString))
            End If

            ' Validate: Ensure that all records belong to the same table type
            Dim tablesInPackages As New List(Of Common.MyobTableEnum)
            ' All records must share one table type, because the write log read after each commit
            ' is parsed against the table of the first record.
            For Each rec As WriteModel.MyobRecord In records
                If Not tablesInPackages.Contains(rec.Table.TableType) Then
                    tablesInPackages.Add(rec.Table.TableType)
                End If
            Next
            If tablesInPackages.Count > 1 Then
                Throw New InvalidOperationException("Records passed in belonged to more than one MyobTableEnum. This method only allows one MyobTableEnum type passed in for all records")
            End If

            'get the table that is involved in the write methods
            Dim table As WriteModel.MyobTable = Nothing
            ' With an empty array, table stays Nothing. No transaction starts, no log is read, and
            ' the call returns without throwing.
            If records IsNot Nothing AndAlso records.Length <> 0 Then
                table = records(0).Table
            End If

            'Create a new MyobWriteLogFileInfo object for the last batch commit write log info.
            Me._LastBatchCommitWriteFileLogInfo = New MyobWriteLogFileInfo(0, 0, 0, New WriteModel.MyobErrorCollection(), New WriteModel.MyobErrorCollection())

            _loggerDebug.Debug("Writing many record to Myob.")
            _loggerDebug.DebugFormat("Record count: {0}", records.Length)

            ' Both error collections and the batch log info are reset at the start, so after the
            ' call they describe only this call.
            Me.ClearMyobErrors()
            Me.ClearMyobSuccessful()
            ' In BatchCommit mode, SuppressWarnings works on LastBatchCommitWriteFileLogInfo
            ' instead of LastWriteErrors.
            Me._LastWriteMethodType = WriteMethodType.BatchCommit

            ' Checked once for the whole call, not per record as in WriteRecordInternal. It can
            ' sleep for up to 45 seconds before failing.
            VerifyExpectedApplicationType()

            Dim listOfRecordsToProcess As New List(Of WriteModel.MyobRecord)

            'only add the first record of a multi line table (others recs of a multi line table will be handled internally)
            For Each rec As WriteModel.MyobRecord In records
                If Not (rec.Table.TableInfo.MultiLine = True AndAlso Not rec.IsFirstMultiLineRecord) Then
                    listOfRecordsToProcess.Add(rec)
                End If
            Next

            ' Go for it then
            Dim progressTotal As Integer = 1
            ' Progress counts batches, not records. Math.Round rounds half to even, so 250 records
            ' in batches of 100 gives 2.5 and 2 steps, while 350 gives 3.5 and 4 steps. Up to one
            ' full batch, the total stays at 1. The Current = Last guards stop stepping past the
            ' end when the rounded total is lower than the number of commits.
            If listOfRecordsToProcess.Count > batchAmount Then
                progressTotal = Convert.ToInt32(Math.Round(Convert.ToDouble(listOfRecordsToProcess.Count) / Convert.ToDouble(batchAmount), 0))
            End If

            Dim writeProgressStatus As New BoundedProgressStatus(Me._ProgressProxy, Me.GetType.FullName & ".WriteRecords", progressTotal)
            writeProgressStatus.Status = "Writing to Myob {Current} of {Last}."

            If Not Me._ProgressProxy Is Nothing Then
                _loggerDebug.Debug("Using progress proxy for writing.")
                Me._ProgressProxy.Register(writeProgressStatus)
            End If

            Dim firstBatch As Boolean = True 'set flag so we call BeginTransaction() at the start of each batch
            Dim currentNumRecords As Integer = 1 'to ensure this starts at 1 so that the (currentNumRecords Mod batchAmount) test will work as expected
            Try

                Dim lastRecordProcessed As WriteModel.MyobRecord = Nothing
                Dim batchCommitFlagged As Boolean = False

                'Pre-commit validations here because transactions are not rolledback in the event of an error
                Dim preCommitValidationErrors As WriteModel.MyobErrorCollection = DoPreCommitValidation(listOfRecordsToProcess.ToArray)

                ' Any validation error on any record stops the whole call before a transaction
                ' starts. Nothing is written, and the errors are returned through
                ' LastBatchCommitWriteFileLogInfo.
                If preCommitValidationErrors.Count = 0 Then

                    'Loop through packages and create the batch.
                    For Each listmrec As WriteModel.MyobRecord In listOfRecordsToProcess
                        If firstBatch Then
                            firstBatch = False
                            _loggerDebug.Debug("Beginning MYOB transaction.")

                            _Trans = _MyobConn.BeginTransaction()
                        End If

                        Me.DoBatchCommit(listmrec)

                        'Commit the batch of inserts to the database.
                        If (currentNumRecords Mod batchAmount) = 0 Then

                            ' currentNumRecords counts from 1, so with batchAmount 3 commits
                            ' follow records 3, 6 and 9. With 7 records, record 7 is left in an
                            ' open transaction and committed after the loop. A transaction's
                            ' Connection is Nothing once it has been committed or rolled back, so
                            ' a finished one is skipped here.
                            If _Trans IsNot Nothing AndAlso Not IsNothing(_Trans.Connection) Then

                                Try
                                    ' Set before Commit so that the next record starts a new
                                    ' transaction even if Commit throws.
                                    firstBatch = True

                                    _loggerDebug.Debug("Committing Batch to MYOB.")
                                    _Trans.Commit()

                                Catch ex As OdbcException
                                    _loggerDebug.Debug("Exception caught when writing.")
                                    If Not Me.OdbcErrorExists(20020, ex.Errors) Then ' transaction committed but no query executed
                                    Else
                                        _loggerDebug.Debug("Ignoring error number 20020 (transaction committed but no query executed).")
                                    End If

                                    _loggerDebug.Debug("Exception occurred. Rolling back MYOB transaction.")
                                    ' A failed commit is rolled back here and is neither rethrown
                                    ' nor added to an error collection. The batch's result comes
                                    ' from the write log read in the Finally block.
                                    _Trans.Rollback()
                                Finally
                                    'Get the write log info after each commit
                                    Dim currentMyobWriteLogFileInfo As MyobWriteLogFileInfo = GetCurrentMyobWriteLogFileInfo(table)
                                    _LastBatchCommitWriteFileLogInfo.Add(currentMyobWriteLogFileInfo)

                                    ' Cleared so that later reads and commands do not attach a
                                    ' finished transaction.
                                    _Trans = Nothing
                                    'Only increment the progress if we are not already at the end of the progress status bar
                                    If Not writeProgressStatus.Current = writeProgressStatus.Last Then
                                        writeProgressStatus.Step()
                                    End If
                                End Try
                            End If
                        End If
                        lastRecordProcessed = listmrec
                        currentNumRecords += 1
                    Next

                    'commit remaining records if any
                    If _Trans IsNot Nothing Then

                        ' _Trans is still set here only when the last batch held fewer than
                        ' batchAmount records. A full last batch was already committed and cleared
                        ' inside the loop.
                        If Not IsNothing(_Trans.Connection) Then
                            Try
                                _loggerDebug.Debug("Committing Batch to MYOB.")
                                _Trans.Commit()

                            Catch ex As OdbcException
                                _loggerDebug.Debug("Exception caught when writing.")
                                If Not Me.OdbcErrorExists(20020, ex.Errors) Then ' transaction committed but no query executed
                                Else
                                    _loggerDebug.Debug("Ignoring error number 20020 (transaction committed but no query executed).")
                                End If

                                _loggerDebug.Debug("Exception occurred. Rolling back MYOB transaction.")
                                _Trans.Rollback()
                            Finally
                                'Get the write log info after each commit
                                Dim currentMyobWriteLogFileInfo As MyobWriteLogFileInfo = GetCurrentMyobWriteLogFileInfo(table)
                                _LastBatchCommitWriteFileLogInfo.Add(currentMyobWriteLogFileInfo)

                                _Trans = Nothing
                                'Only increment the progress if we are not already at the end of the progress status bar
                                If Not writeProgressStatus.Current = writeProgressStatus.Last Then
                                    writeProgressStatus.Step()
                                End If
                            End Try

                            'Only increment the progress if we are not already at the end of the progress status bar
                            If Not writeProgressStatus.Current = writeProgressStatus.Last Then
                                writeProgressStatus.Step()
                            End If
                        End If

                        'ensure the _trans global variable is null
                        _Trans = Nothing

                    End If

                Else
                    'add to the LastBatchCommitWriteFileLogInfo the pre commit validation errors
                    For Each preCommitError As WriteModel.MyobError In preCommitValidationErrors
                        Me._LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(preCommitError)
                    Next

                End If

            Finally
                If _Trans IsNot Nothing Then
                    If Not IsNothing(_Trans.Connection) Then
                        _Trans.Rollback()
                    End If
                    _Trans = Nothing
                End If
                If Not Me._ProgressProxy Is Nothing Then
                    _loggerDebug.Debug("Finished using progress proxy for writing.")
                    Me._ProgressProxy.Complete(writeProgressStatus)
                End If
            End Try

            ' Warnings are removed before the error count is tested. With SuppressWarnings set,
            ' warnings alone do not raise MyobDataException; without it, any warning found in a
            ' write log causes the throw.
            Me.SuppressWarnings()

            _loggerDebug.Debug("Writing records completed.")

            ' Add the validation errors to the last batch commit errors
            For Each thisError As WriteModel.MyobError In _LastWriteErrors
                If thisError.IsValidation Then
                    Me._LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(thisError)
                End If
            Next


            ' Any remaining entry, whether from pre-commit validation or from a write log, raises
            ' the exception.
            If _LastBatchCommitWriteFileLogInfo.ErrorCollection.Count > 0 Then
                _loggerDebug.Debug("At least one record attempted to be written failed.")
                Throw New MyobDataException("There was at least one record attempted to be written that failed. As this is a batch commit only the last error will be returned. Please check the connection LastBatchCommitWriteFileLogInfo.ErrorCollection collection for details of this error:" & Environment.NewLine & LastBatchCommitWriteFileLogInfo.ErrorCollection.ToString)
            End If
        End Sub

        ''' <summary>
        '''  Writes many records to MYOB, committing them in batches.
        ''' </summary>
        ''' <param name="records">The records to write.</param>
        ''' <param name="batchAmount">The number of records to have as a batch.</param>
        ''' <remarks>Throws a MyobDataException with a description of the error if an error occurs.</remarks> 
        Public Overrides Sub WriteRecordsWithBatchCommit(ByVal records As WriteModel.MyobRecordCollection, ByVal batchAmount As Integer)

            ' Build an array of records and call the underlying write method above.
            If IsNothing(records) Then
                Throw New ArgumentNullException("records")
            Else
                WriteRecordsWithBatchCommit(records.ToArray(), batchAmount)
            End If

        End Sub

        ''' <summary>
        ''' Writes many records to MYOB, committing them in batches.
        ''' </summary>
        ''' <param name="queue">The queue contain the records to write.</param>
        ''' <param name="batchAmount">The number of records to have as a batch.</param>
        ''' <remarks>
        ''' Throws a MyobDataException with a description of the error if an error occurs.
        ''' </remarks>
        Public Overrides Sub WriteRecordsWithBatchCommit(ByVal queue As WriteModel.MyobWriteQueue, ByVal batchAmount As Integer)

            If IsNothing(queue) Then
                Throw New ArgumentNullException("queue")
            Else
                WriteRecordsWithBatchCommit(queue.Records, batchAmount)
            End If

        End Sub

#End Region

#Region "Write Methods: Private non-validating write methods"
        ''' <summary>
        ''' Attempt to retrieve all values of the MyobWriteLogFileinfo
        ''' </summary>
        ''' <returns>MyobWriteLogFileinfo with its values set.</returns>
        ''' <remarks>
        ''' Throws an exception if the write log file does not exist.
        ''' </remarks>
        Private Function GetCurrentMyobWriteLogFileInfo(ByVal oMyobTable As WriteModel.MyobTable) As MyobWriteLogFileInfo
            Dim oMyobLogFileInfo As MyobWriteLogFileInfo = Nothing
            'The log is assumed to be in the same directory as the datafile.
            Dim sFullPath As String = Me.GetWriteLogFilePath()

            ' A missing log throws rather than returning Nothing, so batch commits need the
            ' driver's write log in the datafile folder.
            If System.IO.File.Exists(sFullPath) Then
                Dim oLogFileReader As New MyobWriteLogFileReader(sFullPath, oMyobTable, Me._loggerVerbose, Me._loggerDebug, Me._loggerNormal)
                oMyobLogFileInfo = oLogFileReader.Read()

            Else
                Throw New InvalidOperationException(String.Format("Cannot get Myob Write Log File Info as the expected log file does not exist at: '{0}'", sFullPath))
            End If

            Return oMyobLogFileInfo

        End Function

        ''' <summary>
        ''' Gets full path to the write log file using the DatafilePathAndFilename and the WriteLogFileName properties
        ''' from the ConnectionPropertiesStronglyTyped property.
        ''' </summary>
        ''' <returns>The full path to the write log file.</returns>
        ''' <remarks>Concatenates the datafile folder and WriteLogFileName properties
        ''' in the ConnectionPropertiesStronglyTyped property.</remarks>
        Private Function GetWriteLogFilePath() As String
            Dim sFullPath As String = String.Empty
            'path to datafile. We are assuming that the log is set up in the same directory. Need to add the file name to this path.
            sFullPath = Path.GetDirectoryName(Me.ConnectionPropertiesStronglyTyped.DatafilePathAndFilename)
            'make sure the path ends with the directory separator
            If Not sFullPath.EndsWith(Path.DirectorySeparatorChar) Then
                ' For example, datafile C:\Data\Books.dat with WriteLogFileName write.log gives
                ' C:\Data\write.log. For a file in a drive root, GetDirectoryName returns "C:\",
                ' which already ends with the separator, so none is added.
                sFullPath &= Path.DirectorySeparatorChar
            End If
            'add the file name
            sFullPath &= Me.ConnectionPropertiesStronglyTyped.WriteLogFileName
            Return sFullPath
        End Function

        ''' <summary>
        ''' Writes a single record to MYOB in its own transaction.
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <remarks>
        ''' Does not throw Odbc errors; they are recorded in LastWriteErrors, successful writes in
        ''' LastWriteSuccessful.
        ''' </remarks>
        Private Sub WriteRecordInternal(ByVal record As MyobRecord)
            ' Validate the application type is the expected one
            VerifyExpectedApplicationType()

            ' Each record gets its own transaction, so one record's failure never rolls back
            ' another record written in the same WriteRecords call.
            _Trans = _MyobConn.BeginTransaction()

            ' Call for writing
            Dim oFoundErrorForRecordBeingWritten As Boolean = False
            ' DoWriteQuery records validation failures in LastWriteErrors instead of throwing
            ' them. A rise in the count is how this method learns that the record was not written.
            Dim iErrorCountBeforeInsert As Integer = Me.LastWriteErrors.Count
            Try
                DoWriteQuery(record, False, WriteMethodType.NormalWrite)

                If (Me.LastWriteErrors.Count > iErrorCountBeforeInsert) Then
                    ' An error occured "writing" the record
                    oFoundErrorForRecordBeingWritten = True
                End If
                ' Commit runs even when validation stopped the write. With no query executed, the
                ' driver reports native error 20020, which is ignored below.
                _Trans.Commit()
            Catch ex As OdbcException
                _loggerDebug.Debug("Exception caught when writing.")
                If Not Me.OdbcErrorExists(20020, ex.Errors) Then ' transaction committed but no query executed

                    ' An odbc error occured.
                    _loggerDebug.Debug(ex.Message)
                    ' Odbc errors are recorded, not rethrown. The record only counts as failed
                    ' when the recorded type is WriteFailure or worse; lower severities still
                    ' count as a successful write.
                    Me.AddMyobError(ex, record)
                    If Me.LastWriteErrors.Count > 0 AndAlso Me.LastWriteErrors.LastError.Type >= MyobErrorType.WriteFailure Then
                        oFoundErrorForRecordBeingWritten = True
                    End If
                Else
                    _loggerDebug.Debug("Ignoring error number 20020 (transaction committed but no query executed).")

                End If
                ' Rolls back only while the transaction is still live; after Commit its Connection
                ' is Nothing.
                If (_Trans IsNot Nothing AndAlso Not IsNothing(_Trans.Connection)) Then
                    _Trans.Rollback()
                End If

            Finally
                ' Cleared in every case so that reads issued after the write do not join the
                ' finished transaction.
                If (_Trans IsNot Nothing AndAlso Not IsNothing(_Trans.Connection)) Then
                    _Trans.Rollback()
                End If
                _Trans = Nothing
            End Try

            If Not oFoundErrorForRecordBeingWritten Then
                Me.AddMyobSuccessful(record)
                _loggerDebug.Debug("Write to Myob was successful (logged in LastWriteSuccessful collection).")
            Else
                _loggerDebug.Debug("Write to Myob was unsuccessful (logged in LastWriteErrors collection).")
            End If

            ' Only do refetch if we didn't encounter an error, otherwise we don't have an ID to refetch
            If (Not oFoundErrorForRecordBeingWritten AndAlso Me.RefetchIds) Then
                ' Refetch runs after the commit, outside any transaction, and only for records
                ' that were written.
                record.ID = RefetchId(record)
            End If

        End Sub

        ''' <summary>
        ''' Executes validations on all the elements in the array passed in that should be done before the batch commit is executed.
        ''' </summary>
        ''' <param name="oRecords">Array containing the packages to be written in batches.</param>
        ''' <returns>MyobErrorCollection containing a record of all erroneous Packages.</returns>
        Private Function DoPreCommitValidation(ByVal oRecords As WriteModel.MyobRecord()) As WriteModel.MyobErrorCollection

            If IsNothing(oRecords) Then
                Throw New ArgumentNullException("oRecords")
            End If

            'to record the errors in if any were encountered
            Dim oErrors As New WriteModel.MyobErrorCollection

            For Each oRecord As WriteModel.MyobRecord In oRecords

                ' Ensure record passed in is not null
                If (oRecord Is Nothing) Then
                    ' A null record, a schema version mismatch or a directly passed line item
                    ' throws at once instead of being collected. This aborts the whole batch call
                    ' before any transaction starts.
                    Throw New ArgumentNullException("record", "Unable to write record(s): record argument cannot be null.")
                End If

                ' Ensure the record is of the same schema version as the connection states
                If Not oRecord.Table.SchemaInfo.SchemaVersion = SchemaVersion Then
                    Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is to an incorrect schema version. Write schema version '" & oRecord.Table.SchemaInfo.SchemaVersion.ToString & "', datafile schema version '" & SchemaVersion.ToString & ".")
                End If

                ' Ensure the record passed in is the first multi line record, if it is not
                ' then you are trying to write the child line of a multiline header (the
                ' multi line insert code does these automatically for you).
                If (oRecord.Table.TableInfo.MultiLine AndAlso Not oRecord.IsFirstMultiLineRecord) Then
                    Throw New ArgumentException("You cannot directly write a line item record for a multi line table (such as sales or purchases). You must associate the line item with a header record and write the header record.", "record")
                End If

                ' The checks follow the same order as in DoWriteQuery. Once one fails, oAnyErrors
                ' skips the later checks for this record, but the line-item loop can add one error
                ' for each empty line.
                _loggerDebug.DebugFormat("Building and executing query for record: {0}", oRecord.ToString)

                ' Validate against empty records, against missing fields and against user defined record validators.
                Dim oAnyErrors As Boolean = False

                ' Indicate error if all values in record are null
                If Not Me.ValidateAgainstEmptyRecord(oRecord) AndAlso Not oAnyErrors Then
                    Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): no column values in the record were set, all were null. You must set at least one column value in the record to a non-null value.", oRecord)
                    oErrors.Add(oError)
                    oAnyErrors = True
                    _loggerDebug.DebugFormat("An error occured: {0}", oErrors.LastError.ToString)
                End If

                ' Indicate error if all values in a line item record are null
                If Not oRecord.LineItems Is Nothing AndAlso Not oAnyErrors Then
                    For Each oLineItemRecord As WriteModel.MyobRecord In oRecord.LineItems
                        If Not Me.ValidateAgainstEmptyRecord(oLineItemRecord) Then
                            ' Line-item errors are attached to the header record, since only
                            ' headers are written directly.
                            Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): no column values in a line item record were set, all were null. You must set at least one column value in the record to a non-null value.", oRecord)
                            oErrors.Add(oError)
                            oAnyErrors = True
                            _loggerDebug.DebugFormat("An error occured: {0}", oErrors.LastError.ToString)
                        End If
                    Next
                End If

                ' Validate that required fields that are not set are not attempted to be sent to Myob
                ' (Not validated client side by Myob, just caught by driver at runtime and return vague
                ' error).
                Dim sRequiredNotSet As String = System.String.Empty
                For i As Integer = 0 To oRecord.Schema.Count - 1
                    If oRecord.Schema(i).Required AndAlso oRecord(i).Value Is Nothing Then
                        sRequiredNotSet &= oRecord.Schema(i).ColumnName & ", "
                    End If
                Next
                If sRequiredNotSet <> String.Empty AndAlso Not oAnyErrors Then
                    Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): required fields in a record were not set. You must set all required fields. The following fields are required but not set: " & sRequiredNotSet.Remove(sRequiredNotSet.Length - 2, 2), oRecord)
                    oErrors.Add(oError)
                    oAnyErrors = True
                    _loggerDebug.DebugFormat("An error occured: {0}", oErrors.LastError.ToString)
                End If

                ' If it is passed all the other validations, ensure record passes the user defined validators.
                If Not oAnyErrors Then
                    Dim oValidatorError As WriteModel.MyobError = Me.ExecuteRecordValidator(oRecord)
                    If Not oValidatorError Is Nothing Then
                        oErrors.Add(oValidatorError)
                        oAnyErrors = True
                        _loggerDebug.DebugFormat("An error occured: {0}", oErrors.LastError.ToString)
                    End If
                End If

            Next

            Return oErrors
        End Function

        ''' <summary>
        ''' Builds and runs the inserts for one header and its line items inside the current batch
        ''' transaction. It does no validation of its own, because DoPreCommitValidation has already
        ''' checked every record.
        ''' </summary>
        Private Sub DoBatchCommit(ByVal record As WriteModel.MyobRecord)

            Dim oQueries As New ArrayList

            ' Set up all the queries to write
            oQueries.Add(CreateInsertCommand(record, record))
            If Not record.LineItems Is Nothing Then
                For Each oLine As WriteModel.MyobRecord In record.LineItems
                    oQueries.Add(CreateInsertCommand(oLine, record))
                Next
                ' END TRANSACTION is added whenever LineItems is not Nothing, even when it holds
                ' no lines, and always after the last line insert.
                oQueries.Add(New OdbcCommand("END TRANSACTION", _MyobConn, _Trans))
            End If

            ' The check avoids building command strings when verbose logging is off.
            If _loggerVerbose.IsDebugEnabled Then
                _loggerVerbose.Debug("Query(s) to execute:")
                For Each oQuery As OdbcCommand In oQueries
                    _loggerVerbose.Debug(CommandToString(oQuery))
                Next
            End If

            ' Execute and cleanup all queries
            Try
                For Each oQuery As OdbcCommand In oQueries
                    oQuery.ExecuteNonQuery()
                Next
            Finally
                For Each oQuery As OdbcCommand In oQueries
                    oQuery.Dispose()
                Next
                oQueries.Clear()
            End Try

            _loggerDebug.Debug("Executed write query(s).")
        End Sub

        ''' <summary>
        ''' Does the low level transaction writing to MYOB.
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <remarks>
        ''' Validation errors are recorded rather than thrown; Odbc exceptions are thrown to the caller.
        ''' </remarks>
        Private Sub DoWriteQuery(ByVal record As WriteModel.MyobRecord, ByVal withEndTransaction As Boolean, ByVal oWriteMethodType As Common.WriteMethodType)
            ' Only NormalWrite reaches this method. Batch writes go through DoBatchCommit after
            ' DoPreCommitValidation.
            If oWriteMethodType = Common.WriteMethodType.BatchCommit Then
                Throw New InvalidOperationException("Cannot use the DoWriteQuery method if the writing method is BatchCommit.")
            End If

            ' Ensure record passed in is not null
            If (record Is Nothing) Then
                Throw New ArgumentNullException("record", "Unable to write record(s): record argument cannot be null.")
            End If

            ' Ensure the record is of the same schema version as the connection states
            If Not record.Table.SchemaInfo.SchemaVersion = SchemaVersion Then
                Throw New InvalidOperationException("Unable to write record(s): connection to MYOB is to an incorrect schema version. Write schema version '" & record.Table.SchemaInfo.SchemaVersion.ToString & "', datafile schema version '" & SchemaVersion.ToString & ".")
            End If

            ' Ensure the record passed in is the first multi line record, if it is not
            ' then you are trying to write the child line of a multiline header (the
            ' multi line insert code does these automatically for you).
            If (record.Table.TableInfo.MultiLine AndAlso Not record.IsFirstMultiLineRecord) Then
                Throw New ArgumentException("You cannot directly write a line item record for a multi line table (such as sales or purchases). You must associate the line item with a header record and write the header record.", "record")
            End If

            _loggerDebug.DebugFormat("Building and executing query for record: {0}", record.ToString)

            ' Validate against empty records, against missing fields and against user defined record validators.
            ' Indicate error if all values in record are null
            If Not Me.ValidateAgainstEmptyRecord(record) Then
                Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): no column values in the record were set, all were null. You must set at least one column value in the record to a non-null value.", record)
                If oWriteMethodType = Common.WriteMethodType.BatchCommit Then
                    Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(oError)
                    _loggerDebug.DebugFormat("An error occured: {0}", Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.LastError.ToString)
                ElseIf oWriteMethodType = Common.WriteMethodType.NormalWrite Then
                    Me.AddMyobError(oError)
                    _loggerDebug.DebugFormat("An error occured: {0}", Me.LastWriteErrors.LastError.ToString)
                Else
                    Throw New InvalidOperationException(String.Format("Unexpected WriteMethodType of '{0}'.", oWriteMethodType.ToString()))
                End If

            Else

                ' Indicate error if all values in a line item record are null
                If Not record.LineItems Is Nothing Then
                    For Each oLineItemRecord As WriteModel.MyobRecord In record.LineItems
                        If Not Me.ValidateAgainstEmptyRecord(oLineItemRecord) Then
                            Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): no column values in a line item record were set, all were null. You must set at least one column value in the record to a non-null value.", record)
                            If oWriteMethodType = Common.WriteMethodType.BatchCommit Then
                                Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(oError)
                                _loggerDebug.DebugFormat("An error occured: {0}", Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.LastError.ToString)
                            ElseIf oWriteMethodType = Common.WriteMethodType.NormalWrite Then
                                Me.AddMyobError(oError)

                                _loggerDebug.DebugFormat("An error occured: {0}", Me.LastWriteErrors.LastError.ToString)
                            Else
                                Throw New InvalidOperationException(String.Format("Unexpected WriteMethodType of '{0}'.", oWriteMethodType.ToString()))
                            End If

                            ' Stops at the first empty line item, so a record gets at most one
                            ' line-item error here.
                            Exit Sub
                        End If
                    Next
                End If

                ' Validate that required fields that are not set are not attempted to be sent to Myob
                ' (Not validated client side by Myob, just caught by driver at runtime and return vague
                ' error).
                Dim sRequiredNotSet As String = System.String.Empty
                For i As Integer = 0 To record.Schema.Count - 1
                    If record.Schema(i).Required AndAlso record(i).Value Is Nothing Then
                        sRequiredNotSet &= record.Schema(i).ColumnName & ", "
                    End If
                Next
                ' sRequiredNotSet collects text such as "ColA, ColB, ". Removing the last two
                ' characters gives "ColA, ColB" in the message.
                If Not sRequiredNotSet = String.Empty Then
                    Dim oError As New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): required fields in a record were not set. You must set all required fields. The following fields are required but not set: " & sRequiredNotSet.Remove(sRequiredNotSet.Length - 2, 2), record)

                    If oWriteMethodType = Common.WriteMethodType.BatchCommit Then
                        Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(oError)
                        _loggerDebug.DebugFormat("An error occured: {0}", Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.LastError.ToString)
                    ElseIf oWriteMethodType = Common.WriteMethodType.NormalWrite Then
                        Me.AddMyobError(oError)
                        _loggerDebug.DebugFormat("An error occured: {0}", Me.LastWriteErrors.LastError.ToString)
                    Else
                        Throw New InvalidOperationException(String.Format("Unexpected WriteMethodType of '{0}'.", oWriteMethodType.ToString()))
                    End If

                Else

                    ' If it is passed all the other validations, ensure record passes user defined validators.
                    Dim oValidatorError As WriteModel.MyobError = Me.ExecuteRecordValidator(record)
                    If Not oValidatorError Is Nothing Then
                        If oWriteMethodType = Common.WriteMethodType.BatchCommit Then
                            Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Add(oValidatorError)
                            _loggerDebug.DebugFormat("An error occured: {0}", Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.LastError.ToString)
                        ElseIf oWriteMethodType = Common.WriteMethodType.NormalWrite Then
                            Me.AddMyobError(oValidatorError)
                            _loggerDebug.DebugFormat("An error occured: {0}", Me.LastWriteErrors.LastError.ToString)
                        Else
                            Throw New InvalidOperationException(String.Format("Unexpected WriteMethodType of '{0}'.", oWriteMethodType.ToString()))
                        End If
                    Else

                        ' Okay go for it then
                        Dim oQueries As New ArrayList

                        ' Set up all the queries to write
                        oQueries.Add(CreateInsertCommand(record, record))
                        If Not record.LineItems Is Nothing Then

                            For Each oLine As WriteModel.MyobRecord In record.LineItems
                                oQueries.Add(CreateInsertCommand(oLine, record))
                            Next

                            ' WriteRecordInternal passes False, so on that path no END TRANSACTION
                            ' command is added.
                            If withEndTransaction Then
                                oQueries.Add(New OdbcCommand("END TRANSACTION", _MyobConn, _Trans))
                            End If
                        End If

                        If _loggerVerbose.IsDebugEnabled Then
                            _loggerVerbose.Debug("Query(s) to execute:")
                            For Each oQuery As OdbcCommand In oQueries
                                _loggerVerbose.Debug(CommandToString(oQuery))
                            Next
                        End If

                        ' Execute and cleanup all queries
                        Try
                            ' Commands run in order, header first and then each line. An exception
                            ' skips the remaining commands and reaches WriteRecordInternal, while
                            ' Finally still disposes every command.
                            For Each oQuery As OdbcCommand In oQueries
                                oQuery.ExecuteNonQuery()
                            Next
                        Finally
                            For Each oQuery As OdbcCommand In oQueries
                                oQuery.Dispose()
                            Next
                            oQueries.Clear()
                        End Try

                        _loggerDebug.Debug("Executed write query(s).")
                    End If
                End If
            End If

        End Sub

        ''' <summary>
        ''' Creates an Insert Sql command (of the appropriate field schema in the right order).
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <param name="headerRecord">The record to use if the value is not set in the current record.</param>
        ''' <returns>OdbcCommand object representing an Sql INSERT statement with the values associated.</returns>
        Private Function CreateInsertCommand(ByVal record As WriteModel.MyobRecord, ByVal headerRecord As WriteModel.MyobRecord) As OdbcCommand

            Dim oQuery As New StringBuilder(1024)

            ' Build insert statement
            oQuery.Append("INSERT INTO ")
            oQuery.Append(record.Table.TableName)
            oQuery.Append(" (")
            Dim iParamCount As Integer = 0
            ' The column list, the VALUES list and the parameter loop below must use the same test
            ' in the same column order. ODBC binds each "?" by position, not by ParameterName, so
            ' a column kept in one loop but not in another would push every later value into the
            ' wrong column.
            For i As Integer = 0 To record.Schema.Count - 1
                ' A column is written when this record has a value, or when it is not a line-item
                ' field and the header record has one. In both cases the connected ApplicationType
                ' must be at least the column's MinimumApplicationVersion. For the header itself,
                ' record and headerRecord are the same object, so the fallback adds nothing; line
                ' items pick up header-level values this way.
                If (record(i).Value IsNot Nothing OrElse (Not record.Schema(i).LineItemField AndAlso headerRecord(i).Value IsNot Nothing)) AndAlso (Me.ApplicationType >= record.Schema(i).MinimumApplicationVersion) Then
                    oQuery.Append(record.Schema(i).ColumnName)
                    oQuery.Append(", ")
                    iParamCount += 1
                End If
            Next
            ' Drops the trailing ", " after the last column name. At least one column must
            ' qualify, which the empty-record validation ensures. For example, two qualifying
            ' columns give "INSERT INTO T (A, B)".
            oQuery.Remove(oQuery.Length - 2, 2)
            oQuery.Append(")")

            oQuery.Append(" VALUES (")
            For i As Integer = 0 To record.Schema.Count - 1
                If (record(i).Value IsNot Nothing OrElse (Not record.Schema(i).LineItemField AndAlso headerRecord(i).Value IsNot Nothing)) AndAlso (Me.ApplicationType >= record.Schema(i).MinimumApplicationVersion) Then
                    oQuery.Append("?, ")
                End If
            Next
            ' Same trim for the placeholders, giving " VALUES (?, ?)" for the two-column example.
            oQuery.Remove(oQuery.Length - 2, 2)
            oQuery.Append(")")

            ' Append parameters
            Dim oCmd As New OdbcCommand(oQuery.ToString, _MyobConn, _Trans)
            ' Repeats the test used above, split into the record's own value first and the header
            ' value second, so the parameter count always equals the placeholder count.
            For i As Integer = 0 To record.Schema.Count - 1
                If Me.ApplicationType >= record.Schema(i).MinimumApplicationVersion Then

                    ' The record's own value wins over the header's whenever both are set.
                    If Not record(i).Value Is Nothing Then
                        oCmd.Parameters.Add(CreateMyobParameter(record, i))
                    ElseIf Not record.Schema(i).LineItemField AndAlso headerRecord(i).Value IsNot Nothing Then
                        oCmd.Parameters.Add(CreateMyobParameter(headerRecord, i))
                    End If
                End If
            Next

            ' This fixes the multiline insert bug with passing in non-empty carriage returns.
            If _ReplaceCarriageReturns Then
                ReplaceCarriageReturnsInParameters(oCmd.Parameters)
            End If

            Return oCmd
        End Function

        ''' <summary>
        ''' Replaces every carriage return and line feed in all parameters in a particular command with "; ".
        ''' </summary>
        ''' <param name="paramCollection">The parameter collection of the underlying write command.</param>
        Private Sub ReplaceCarriageReturnsInParameters(ByVal paramCollection As OdbcParameterCollection)

            For Each oParam As OdbcParameter In paramCollection
                ' Only string values are changed. Dates and time spans already arrive as strings
                ' from CreateMyobParameter, but their formats contain no line breaks.
                If oParam.Value.GetType Is GetType(String) Then
                    ' CR LF pairs must be replaced before a lone CR or LF. Replacing LF first
                    ' would turn one line break into "; ; ". For example, "a" CR LF "b" LF "c"
                    ' becomes "a; b; c". Environment.NewLine is CR LF on Windows, so the next line
                    ' only acts where NewLine differs.
                    oParam.Value = oParam.Value.ToString.Replace(Environment.NewLine, "; ")
                    oParam.Value = oParam.Value.ToString.Replace(ChrW(13) & ChrW(10), "; ")
                    oParam.Value = oParam.Value.ToString.Replace(ChrW(10), "; ")
                    oParam.Value = oParam.Value.ToString.Replace(ChrW(13), "; ")
                End If
            Next

        End Sub


        ''' <summary>
        ''' Creates and populates an Odbc Parameter based on the record's corresponding field value (and converts
        ''' the value if it is different from the base type).
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <param name="i">The index of the field in record.Schema.</param>
        ''' <returns>An Odbc Parameter object representing the desired positional paramter.</returns>
        Private Function CreateMyobParameter(ByVal record As WriteModel.MyobRecord, ByVal i As Integer) As OdbcParameter
            Dim oParam As New OdbcParameter
            ' Binding is positional, so this name does not pick the placeholder.
            oParam.ParameterName = record.Schema(i).ColumnName

            ' Size is set only for positive lengths; otherwise OdbcParameter takes the size from
            ' the value.
            If record.Schema(i).Length > 0 Then
                oParam.Size = record.Schema(i).Length
            End If
            ' A mangler set on the schema field takes precedence over every type-based conversion
            ' below.
            If Not record.Schema(i).Mangler Is Nothing Then
                oParam.Value = record.Schema(i).Mangler.MangleField(record.Schema(i), record(i))
            Else
                If record.Schema(i).Type.IsEnum Then
                    oParam.Value = record(i).ValueAsEnumString
                ElseIf GetType(System.DateTime) Is record.Schema(i).Type Then
                    ' "d" is the short date pattern of the current thread culture, so the text
                    ' sent to the driver follows the machine's regional settings.
                    oParam.Value = record(i).ValueAsDate.ToString("d")
                ElseIf GetType(System.TimeSpan) Is record.Schema(i).Type Then
                    ' Sent as whole minutes padded to four digits. For example, 1 hour 30 minutes
                    ' is 90 minutes, sent as "0090". Math.Round rounds half to even, so 2.5
                    ' minutes becomes "0002". 10000 minutes or more gives five digits.
                    oParam.Value = Math.Round(record(i).ValueAsTimespan.TotalMinutes, 0).ToString("0000")
                Else
                    oParam.Value = record(i).Value
                End If
            End If

            Return oParam
        End Function

        ''' <summary>
        ''' Validates the record is not empty, i.e. at least one field has a value.
        ''' </summary>
        ''' <param name="record">The record to check.</param>
        ''' <returns>True if at least one field is not null, false if all fields are null.</returns>
        Private Function ValidateAgainstEmptyRecord(ByVal record As WriteModel.MyobRecord) As Boolean
            Dim output As Boolean = False
            ' A schema with no fields returns False and is treated as empty.
            For i As Integer = 0 To record.Schema.Count - 1
                If record(i).Value IsNot Nothing Then
                    output = True
                    Exit For
                End If
            Next
            Return output
        End Function

#End Region

#Region "Write Methods: Post Write Methods"

        ''' <summary>
        ''' Executes the user defined record validator and reports an error if there's a problem validating the record.
        ''' </summary>
        ''' <param name="record">The record to write.</param>
        ''' <returns>The error or nothing if there are no errors.</returns>
        Private Function ExecuteRecordValidator(ByVal record As WriteModel.MyobRecord) As WriteModel.MyobError
            ' Call any record validators
            Dim oError As WriteModel.MyobError = Nothing
            If Not record.Table.Validators Is Nothing AndAlso record.Table.Validators.Length > 0 Then
                For Each oValidator As WriteModel.IMyobRecordValidator In record.Table.Validators
                    ' Stops at the first validator that fails and runs no later ones, so each
                    ' record reports at most one validator error.
                    If Not oValidator.IsValidRecord(record) Then
                        oError = New WriteModel.MyobError(MyobErrorType.Validation, 0, "Unable to write record(s): record failed validation:" & System.Environment.NewLine & oValidator.ErrorDescription, record)
                        Return oError
                    End If
                Next
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' If the suppress warnings setting is true then all warnings are removed from the lastWriteError
        ''' collection.
        ''' </summary>
        ''' <remarks>
        ''' Called after a write. For batch commits the warnings are removed from the
        ''' LastBatchCommitWriteFileLogInfo error collection instead.
        ''' </remarks>
        Private Sub SuppressWarnings()

            If ConnectionPropertiesStronglyTyped.SuppressWarnings = MyobConnectionSuppressWarningEnum.True Then

                If _LastWriteMethodType = Common.WriteMethodType.NormalWrite Then

                    ' Warnings are collected first and removed afterwards, because a collection
                    ' cannot be changed while it is being enumerated.
                    Dim warnings As New ArrayList(Me.LastWriteErrors.Count)
                    For Each oError As WriteModel.MyobError In Me.LastWriteErrors
                        If oError.IsWarning Then
                            warnings.Add(oError)
                        End If
                    Next
                    For Each oWarning As WriteModel.MyobError In warnings
                        Me.LastWriteErrors.Remove(oWarning)
                    Next

                ElseIf _LastWriteMethodType = Common.WriteMethodType.BatchCommit Then

                    Dim warnings As New ArrayList(Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Count)
                    For Each oError As WriteModel.MyobError In Me.LastBatchCommitWriteFileLogInfo.ErrorCollection
                        If oError.IsWarning Then
                            warnings.Add(oError)
                        End If
                    Next
                    For Each oWarning As WriteModel.MyobError In warnings
                        Me.LastBatchCommitWriteFileLogInfo.ErrorCollection.Remove(oWarning)
                    Next
                End If
            End If
        End Sub

        ''' <summary>
        ''' Validates we are running in the expected Myob application type (useful for debugging if you intended to
        ''' target a version in a multi threaded/app domain environment)
        ''' </summary>
        ''' <remarks>
        ''' If ExpectedApplicationType is NotSet no check is done. Otherwise GetApplicationType() is retried
        ''' up to 10 times, 5 seconds apart, until it returns the expected type.
        ''' </remarks>
        Private Sub VerifyExpectedApplicationType()
            If Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType = MyobApplicationEnum.NotSet Then
                ' Nothing to verify
            ElseIf Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType = MyobApplicationEnum.UnknownReadConnection Then
                Throw New InvalidOperationException("Unexpected value of ConnectionProperties.ExpectedApplicationType - UnknownReadConnection is not valid.")
            Else

                Dim iAttempt As Integer
                Dim iMaxAttempts As Integer = 10
                iAttempt = 1

                Dim waitTime As TimeSpan = TimeSpan.FromSeconds(5)

                Dim oReturn As MyobApplicationEnum
                _loggerDebug.DebugFormat("Beginning to verify GetApplicationType() = ExpectedApplicationType ('{0}').", Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType)
                Do
                    ' No wait comes before the first call. Ten attempts mean at most 9 sleeps of 5
                    ' seconds, 45 seconds in all, before the exception.
                    If (iAttempt > 1) Then
                        System.Threading.Thread.Sleep(waitTime)
                    End If
                    oReturn = Me.GetApplicationType()
                    ' Accounting also matches an expected AccountingPlus.
                    If (oReturn = MyobApplicationEnum.Accounting AndAlso Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType = MyobApplicationEnum.AccountingPlus) Then
                        oReturn = MyobApplicationEnum.AccountingPlus
                    End If
                    _loggerDebug.DebugFormat("Attempt {0} of {1} - GetApplicationType() returned '{2}'.", iAttempt, iMaxAttempts, oReturn)
                    iAttempt += 1
                Loop Until oReturn = Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType OrElse iAttempt > iMaxAttempts
                ' The loop increments after every call, so one is taken off to report the number
                ' of calls made.
                iAttempt -= 1
                If (oReturn = Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType) Then
                    _loggerDebug.DebugFormat("GetApplicationType() matched ExpectedApplicationType ({0}) in {1} attempt(s).", Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType, iAttempt)
                Else
                    _loggerDebug.DebugFormat("GetApplicationType() never returned ExpectedApplicationType ({0}) in {1} attempt(s).", Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType, iMaxAttempts)
                    Throw New MyobExpectedApplicationTypeException(String.Format("GetApplicationType() never returned ExpectedApplicationType ({0}) in {1} attempts. GetApplicationType() last returned '{2}'.", Me.ConnectionPropertiesStronglyTyped.ExpectedApplicationType, iMaxAttempts, oReturn))
                End If
            End If
        End Sub

#End Region

#End Region


#Region "MYOB specific ODBC methods: Call action stored procedure check Enterprise, Multi line, etc"

        Private Sub CallActionStoredProcedure(ByVal procedureName As String)

            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable run stored procedure: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to execute stored procedure '" & procedureName & "': connection to MYOB is not open. You must call the Open() method before executing stored procedures.")
            End If

            _loggerDebug.DebugFormat("Calling stored procedure: {0}", procedureName)

            ' procedureName is placed into the statement text unchanged.
            Dim oCmd As New OdbcCommand("CALL " & procedureName & "()", _MyobConn, _Trans)
            Try
                oCmd.ExecuteNonQuery()
            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                End If
            End Try

        End Sub

        Private Function CallStoredProcedure(ByVal procedureName As String) As Object
            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable run stored procedure: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            ' Validate state
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Throw New InvalidOperationException("Unable to execute stored procedure '" & procedureName & "': connection to MYOB is not open. You must call the Open() method before executing stored procedures.")
            End If

            _loggerDebug.DebugFormat("Calling stored procedure: {0}", procedureName)

            ' procedureName is placed into the statement text unchanged; the callers shown pass
            ' fixed names.
            Dim oCmd As New OdbcCommand("CALL " & procedureName & "()", _MyobConn, _Trans)
            Try
                Dim oResult As Object = oCmd.ExecuteScalar()
                _loggerVerbose.DebugFormat("Result: '{0}'", oResult)

                If (TypeOf oResult Is System.DBNull) Then
                    Return Nothing
                Else
                    Return oResult
                End If

            Finally
                If oCmd IsNot Nothing Then
                    oCmd.Dispose()
                End If
            End Try


        End Function

        ''' <summary>
        ''' Turns on support for conditional indexes within Myob (for this connections transaction(s)).
        ''' </summary>
        ''' <remarks>
        ''' If the connection is not open the setting is stored in the connection properties.
        ''' </remarks>
        Public Overrides Sub EnableConditionalIndexes()
            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable to enable conditional indexes: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            ' When closed, the setting is stored in the connection properties. When open, it is
            ' sent to the driver for this connection only, and Close() forgets it.
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Me.ConnectionPropertiesStronglyTyped.ConditionalIndexes = MyobConnectionConditionalIndexesEnum.Active
            Else
                _loggerNormal.Info("Enabling conditional indexes.")

                Dim oCmd As New OdbcCommand("USE CONDINDX", _MyobConn, _Trans)
                Try
                    oCmd.ExecuteNonQuery()
                Finally
                    If oCmd IsNot Nothing Then
                        oCmd.Dispose()
                    End If
                End Try

                _ConditionalIndexes = MyobConnectionConditionalIndexesEnum.Active
            End If
        End Sub

        ''' <summary>
        ''' Disables support for conditional indexes within Myob (for this connections transaction(s)).
        ''' </summary>
        ''' <remarks>
        ''' If the connection is not open the setting is stored in the connection properties.
        ''' </remarks>
        Public Overrides Sub DisableConditionalIndexes()
            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable to disable conditional indexes: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                Me.ConnectionPropertiesStronglyTyped.ConditionalIndexes = MyobConnectionConditionalIndexesEnum.Inactive
            Else
                _loggerNormal.Info("Disabling conditional indexes.")

                Dim oCmd As New OdbcCommand("NO CONDINDX", _MyobConn, _Trans)
                Try
                    oCmd.ExecuteNonQuery()
                Finally
                    If oCmd IsNot Nothing Then
                        oCmd.Dispose()
                    End If
                End Try

                _ConditionalIndexes = MyobConnectionConditionalIndexesEnum.Inactive
            End If
        End Sub

        ''' <summary>
        ''' Changes the current value of the CardIdentifyBy property.
        ''' </summary>
        ''' <param name="newValue">The desired value to change the CardIdentifyBy property too.</param>
        ''' <remarks>
        ''' If the connection is not open the setting is stored in the connection properties
        ''' (Card cannot be set this way).
        ''' </remarks>
        Public Overrides Sub SetCardIdentifyBy(ByVal newValue As MyobConnectionCardIdentifyByEnum)

            ' When closed, the value goes into the connection properties, and Card is refused
            ' because it cannot be set through the connection string. When open, the driver must
            ' be build 604 or later (704 or later for Card), and NotSet is refused.
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                ' Okay save to change here
                If (newValue = MyobConnectionCardIdentifyByEnum.Card) Then
                    Throw New ArgumentException("You cannot set CardIdentifyBy to Card using the connection string. You must set this value after a connection is established.", "newValue")
                End If

                Me.ConnectionPropertiesStronglyTyped.CardIdentifyBy = newValue

            Else
                ' Test on the driver version and set the supported values accordingly
                If (Me.DriverBuildNumber < 604) Then
                    Throw New MyobVersionException("Unable to set card identify by: minimum Odbc driver build version is " & MyobDriverVersion.Odbc600.ToString & ".", CompanyFileInfo)
                End If

                If (Me.DriverBuildNumber < 704 AndAlso newValue = MyobConnectionCardIdentifyByEnum.Card) Then
                    Throw New MyobVersionException("Unable to set card identify by to Card: minimum Odbc driver build version is " & MyobDriverVersion.Odbc700.ToString & " for Card.", CompanyFileInfo)
                End If

                If newValue = MyobConnectionCardIdentifyByEnum.NotSet Then
                    Throw New ArgumentException("Unable to set card identify by: you cannot set card identify by to NotSet.")
                End If

                _loggerNormal.InfoFormat("Setting card identify by to: {0}.", newValue.ToString)

                'create the sql statement
                Dim oCmdTxt As String
                If newValue = MyobConnectionCardIdentifyByEnum.CardID Then
                    oCmdTxt = "IDENTIFYBY CARDID"
                ElseIf newValue = MyobConnectionCardIdentifyByEnum.RecordID Then
                    oCmdTxt = "IDENTIFYBY RECORDID"
                ElseIf newValue = MyobConnectionCardIdentifyByEnum.Name Then
                    oCmdTxt = "IDENTIFYBY CARDNAME"
                ElseIf newValue = MyobConnectionCardIdentifyByEnum.Card Then
                    oCmdTxt = "IDENTIFYBY CARD"
                Else
                    Throw New ApplicationException("Unexpected value of card identify by: " & newValue.ToString & ".")
                End If

                'execute the sql statement
                Dim oCmd As New OdbcCommand(oCmdTxt, _MyobConn, _Trans)
                Try
                    oCmd.ExecuteNonQuery()
                Finally
                    If oCmd IsNot Nothing Then
                        oCmd.Dispose()
                    End If
                End Try

                'update the internal property
                _CardIdentifyBy = newValue
            End If
        End Sub

        ''' <summary>
        ''' Changes the current value of the DuplicateInsert property.
        ''' </summary>
        ''' <param name="newValue">The desired value to change the DuplicateInsert property too.</param>
        ''' <remarks>
        ''' If the connection is not open the setting is stored in the connection properties
        ''' (Delete cannot be set this way).
        ''' </remarks>
        Public Overrides Sub SetDuplicateInsert(ByVal newValue As MyobConnectionDuplicateInsertEnum)

            ' Same split as SetCardIdentifyBy, with Delete in place of Card.
            If _MyobConn Is Nothing OrElse _MyobConn.State = ConnectionState.Closed Then
                ' Okay save to change here
                If (newValue = MyobConnectionDuplicateInsertEnum.Delete) Then
                    Throw New ArgumentException("You cannot set DuplicateInsert to Delete using the connection string. You must set this value after a connection is established.", "newValue")
                End If

                Me.ConnectionPropertiesStronglyTyped.DuplicateInserts = newValue

            Else
                ' Test on the driver version and set the supported values accordingly
                If (Me.DriverBuildNumber < 604) Then
                    Throw New MyobVersionException("Unable to set duplicate insert: minimum Odbc driver build version is " & MyobDriverVersion.Odbc600.ToString & ".", CompanyFileInfo)
                End If

                If (Me.DriverBuildNumber < 704 AndAlso newValue = MyobConnectionDuplicateInsertEnum.Delete) Then
                    Throw New MyobVersionException("Unable to set duplicate insert to Delete: minimum Odbc driver build version is " & MyobDriverVersion.Odbc700.ToString & " for setting Delete.", CompanyFileInfo)
                End If

                If newValue = MyobConnectionDuplicateInsertEnum.NotSet Then
                    Throw New ArgumentException("Unable to set duplicate insert: you cannot set duplicate insert to NotSet.")
                End If

                _loggerNormal.InfoFormat("Setting duplicate insert to: {0}.", newValue.ToString)

                'create the sql statement
                Dim oCmdTxt As String
                If newValue = MyobConnectionDuplicateInsertEnum.Update Then
                    oCmdTxt = "UPDATE DUPLICATES"
                ElseIf newValue = MyobConnectionDuplicateInsertEnum.Add Then
                    oCmdTxt = "ADD DUPLICATES"
                ElseIf newValue = MyobConnectionDuplicateInsertEnum.Reject Then
                    oCmdTxt = "REJECT DUPLICATES"
                ElseIf newValue = MyobConnectionDuplicateInsertEnum.Delete Then
                    oCmdTxt = "DELETE DUPLICATES"
                Else
                    Throw New ApplicationException("Unexpected value of duplicate insert: " & newValue.ToString & ".")
                End If

                'execute the sql statement
                Dim oCmd As New OdbcCommand(oCmdTxt, _MyobConn, _Trans)
                Try
                    oCmd.ExecuteNonQuery()
                Finally
                    If oCmd IsNot Nothing Then
                        oCmd.Dispose()
                    End If
                End Try

                'update the internal property
                _DuplicateInsert = newValue
            End If
        End Sub

        ''' <summary>
        ''' Gets the application type (Premier, Enterprise, Unknown readonly).
        ''' </summary>
        ''' <returns>The Application type as an enum.</returns>
        ''' <remarks>
        ''' Returns NotSet if the driver does not return a product id.
        ''' Callers may cache the value for application type if there are lots of calls being made.
        ''' </remarks>
        Public Overrides Function GetApplicationType() As MyobApplicationEnum
            ' Minimum build (this is an unsupported procedure)
            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable to set card identify by: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            Dim sProductID As String = CType(CallStoredProcedure("GetProductID"), String)

            ' NotSet is returned rather than thrown, and ApplicationType does not cache it.
            If sProductID Is Nothing OrElse sProductID = String.Empty Then
                ' The driver did not return a product id
                Return MyobApplicationEnum.NotSet

            Else

                ' For AUS files on build 904 or later and NZ files on build 816 or later, a
                ' read-only connection that reports "MYOB Premier" is returned as
                ' UnknownReadConnection, not Premier.
                If ((Me.CountryCode = "AUS" AndAlso Me.DriverBuildNumber >= 904) OrElse (Me.CountryCode = "NZ" AndAlso Me.DriverBuildNumber >= 816)) AndAlso ConnectionProperties.ConnectionType = MyobConnectionTypeEnum.Readonly AndAlso sProductID = "MYOB Premier" Then
                    Return MyobApplicationEnum.UnknownReadConnection
                Else
                    ' Both the long and the short form of each product name are accepted. An id
                    ' that matches none of them throws.
                    If sProductID = "MYOB Premier" OrElse sProductID = "Premier" Then
                        Return MyobApplicationEnum.Premier
                    ElseIf sProductID = "MYOB Enterprise" OrElse sProductID = "Enterprise" Then
                        Return MyobApplicationEnum.Enterprise
                    ElseIf sProductID = "MYOB Accounting Plus" OrElse sProductID = "Plus" Then
                        Return MyobApplicationEnum.AccountingPlus
                    ElseIf sProductID = "MYOB Accounting" OrElse sProductID = "Standard" Then
                        Return MyobApplicationEnum.Accounting
                    ElseIf sProductID.ToLower.Contains("read-access") Then
                        ' Any product id containing "read-access", in any letter case, is treated
                        ' as a read connection.
                        Return MyobApplicationEnum.UnknownReadConnection
                    Else
                        'if it gets to here, we have not handled the response.
                        Throw New ApplicationException("Unexpected response from GetProductID(): '" & sProductID & "'.")
                    End If
                End If
            End If

        End Function

        ''' <summary>
        ''' Determines if the datafile supports time billing on invoices.
        ''' </summary>
        ''' <returns>True if supported otherwise false.</returns>
        Public Overrides Function IsTimeBillingOnInvoice() As Boolean

            ' Minimum driver build
            If Me.DriverBuildNumber < 553 Then
                Throw New MyobVersionException("Unable to check time billing on invoice status: minimum Odbc driver build version is " & MyobDriverVersion.Odbc550.ToString & ".", CompanyFileInfo)
            End If

            ' Only "Y" or "N", in either case, is accepted; anything else throws.
            Dim sState As String = CType(CallStoredProcedure("GetIsTBOnInv"), String).ToUpper

            If sState = "Y" Then
                Return True
            ElseIf sState = "N" Then
                Return False
            Else
                'if it gets to here, we have not handled the response.
                Throw New ApplicationException("Unexpected response from GetIsTBOnInv(): '" & sState & "'.")
            End If

        End Function

        ''' <summary>
        ''' Determines if the datafile supports multi currencies.
        ''' </summary>
        ''' <returns>True if supported otherwise false.</returns>
        Public Overrides Function IsMultiCurrencyEnabled() As Boolean

            ' Only supported on version 7
            If Me.DriverBuildNumber < 704 Then
                Throw New MyobVersionException("Unable to check if multi currency is enabled: minimum Odbc driver build version is " & MyobDriverVersion.Odbc700.ToString & ".", CompanyFileInfo)
            End If

            Dim sState As String = CType(CallStoredProcedure("GetIsMultiCurrencyLoaded"), String).ToUpper

            If sState = "Y" Then
                Return True
            ElseIf sState = "N" Then
                Return False
            Else
                'if it gets to here, we have not handled the response.
                Throw New ApplicationException("Unexpected response from GetIsMultiCurrencyLoaded(): '" & sState & "'.")
            End If

        End Function

        ''' <summary>
        ''' Gets the columns of all tables
        ''' </summary>
        ''' <remarks>Read from the OA_COLUMNS table.</remarks>
        Public Overrides Function GetSchema_Columns() As System.Data.DataTable
            Return ReadDataTable("SELECT * FROM OA_COLUMNS")
        End Function

        ''' <summary>
        ''' Gets the columns of a particular table
        ''' </summary>
        ''' <remarks>Read from the OA_COLUMNS table.</remarks>
        Public Overrides Function GetSchema_Columns(ByVal tableName As String) As System.Data.DataTable
            Dim dt As DataTable
            Dim oCmd As New OdbcCommand("SELECT * FROM OA_COLUMNS WHERE TABLE_NAME = ?", _MyobConn, _Trans)
            ' The name is passed as a parameter, not joined into the text. A null name is sent as
            ' an empty string and then matches no table.
            oCmd.Parameters.AddWithValue("TABLE_NAME", If(tableName, String.Empty))
            Try
                dt = ReadDataTable(oCmd)
            Finally
                oCmd.Dispose()
            End Try

            ' No rows means the table name is unknown, so this throws rather than returning an
            ' empty table.
            If (dt.Rows.Count = 0) Then
                Throw New ArgumentOutOfRangeException(String.Format("Unknown table name '{0}'. Check the GetSchema_Tables() method for a list of available tables.", tableName))

            End If

            Return dt
        End Function

        ''' <summary>
        ''' Gets the tables
        ''' </summary>
        ''' <remarks>Read from the OA_TABLES table.</remarks>
        Public Overrides Function GetSchema_Tables() As System.Data.DataTable
            Return ReadDataTable("SELECT * FROM OA_TABLES")
        End Function

#End Region

#End Region

    End Class

End Namespace
