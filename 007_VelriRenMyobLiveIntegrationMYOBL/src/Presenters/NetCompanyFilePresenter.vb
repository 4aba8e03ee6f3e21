Imports System.ComponentModel
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports VelriRen.MyobLiveIntegration.MYOBLive.Helpers
Imports VelriRen.MyobLiveIntegration.MYOBLive.Views
Imports MYOB.AccountRight.SDK.Contracts
Imports System.Text

Namespace Presenters
''' <summary>
''' Presenter for the company file view. It authenticates when the cloud is used, lists library
''' files on the view and turns connection validation results into one message.
''' </summary>
Public Class NetCompanyFilePresenter

#Region "[Private Class Variables]"

    Private _view As ICompanyFileView
    Private _myobConnectionService As MyobNetConnectionService
    Private _fetchCompanyFileWorker As BackgroundWorker

    Private _libraryFileId As Guid
    Private _libraryLoader As MyobNetLibraryLoader
    Private _oauthKeyService As OAuthKeyService
    Private _messageView As IMessageView

#End Region

#Region "[Constructors]"

    ''' <summary>
    ''' The service and loader are created here, not passed in. The worker handlers are attached
    ''' once here and removed in Dispose.
    ''' </summary>
    Public Sub New(view As ICompanyFileView)

        _view = view
        _myobConnectionService = New MyobNetConnectionService
        _libraryLoader = New MyobNetLibraryLoader

        _fetchCompanyFileWorker = New BackgroundWorker
        AddHandler _fetchCompanyFileWorker.DoWork, AddressOf _fetchCompanyFileWorker_DoWork
        AddHandler _fetchCompanyFileWorker.RunWorkerCompleted, AddressOf _fetchCompanyFileWorker_RunWorkerCompleted

    End Sub

#End Region

#Region "[Public Methods]"

    ''' <summary>
    ''' Initialise the presenter and the view
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialise()

        ' A fresh company file replaces any earlier one on the view, and the view starts clean.
        _view.IsDirty = False
        _view.CompanyFile = New MyobCompanyFile()
        ' This handler is on this instance only, so a company file set later does not have it.
        AddHandler _view.CompanyFile.PropertyChanged, AddressOf CompanyFile_PropertyChanged

    End Sub

    ''' <summary>
    ''' Starts the process of Connecting to MYOB
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConnectToMyob() As TaskValidationResult

        ' Only the cloud path passes the OAuth key service. It is set only by a successful cloud
        ' load in LoadFilesInLibrary and is Nothing before that.
        If _view.CompanyFile.UsingCloud Then

            Return _myobConnectionService.ConnectToMyob(_view.CompanyFile, _view.SelectedLibraryFile, _oauthKeyService)
        Else
            Return _myobConnectionService.ConnectToMyob(_view.CompanyFile, _view.SelectedLibraryFile, Nothing)
        End If

    End Function

    ''' <summary>
    ''' Asynchonous Method that loads the Files in the Library
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadFilesInLibraryAsync()

        LoadFilesInLibrary(True)
    End Sub

    ''' <summary>
    ''' Synchonous Method that loads the Files in the Library
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadFilesInLibrarySync()

        LoadFilesInLibrary(False)
    End Sub

    ''' <summary>
    ''' When Async is True, files are fetched on the worker and the view is updated in the
    ''' completion handler. Otherwise both happen on the calling thread.
    ''' </summary>
    Private Sub LoadFilesInLibrary(Async As Boolean)

        'Guard against busy worker
        If _fetchCompanyFileWorker.IsBusy Then
            ' A call made during a running fetch is dropped, and the view keeps the state set by
            ' the earlier call.
            Return
        End If

        ' The busy indicator is cleared on the authentication failure return, in the completion
        ' handler, or at the end of the synchronous path.
        _view.ShowBusySearchingForCompanyFiles = True
        _view.SetLibraryFilesSingleStatus("Loading Company Files...")

        'Attempt to authenticate...
        If _view.CompanyFile.UsingCloud Then

            ' Existing token data is always refreshed before use. On first use it is fetched and
            ' then refreshed. A new OAuthKeyService is built from the company file on both paths.
            Try

                'If we do not have cloud token data yet...
                If _view.CompanyFile.CloudTokenData Is Nothing Then

                    'Get the token data...
                    _view.CompanyFile.CloudTokenData = _libraryLoader.GetCloudTokenData()

                    'Refresh MYOB Live token data
                    _view.CompanyFile.CloudTokenData = _libraryLoader.RefreshCloudTokenData(_view.CompanyFile.CloudTokenData)

                    'Create the OAuthKeyService for them
                    _oauthKeyService = New OAuthKeyService(_view.CompanyFile)
                Else

                    'Refresh MYOB Live token data
                    _view.CompanyFile.CloudTokenData = _libraryLoader.RefreshCloudTokenData(_view.CompanyFile.CloudTokenData)

                    'Create the OAuthKeyService for them
                    _oauthKeyService = New OAuthKeyService(_view.CompanyFile)
                End If
            Catch ex As Exception

                ' Any failure to get or refresh tokens ends the load here, and no fetch runs.
                _view.SetLibraryFilesSingleStatus("Failed to Authenticate to MYOB Live.")
                _view.ShowBusySearchingForCompanyFiles = False
                Return
            End Try

        End If

        If Async Then
            ' IsDirty and the busy indicator are reset later, in
            ' _fetchCompanyFileWorker_RunWorkerCompleted.
            _fetchCompanyFileWorker.RunWorkerAsync()
            Return
        End If

        ' An exception here goes to the caller and skips the two resets below.
        Dim list = GetCloudFiles()
        ShowCloudFiles(list)

        _view.IsDirty = False
        _view.ShowBusySearchingForCompanyFiles = False

    End Sub

    ''' <summary>
    ''' The connection service checks the view's current company file; this method only formats the
    ''' result.
    ''' </summary>
    Public Function MyobConnectionPropertiesValidation() As TaskValidationResult

        Dim listOfErrors As List(Of ConfigurationValidationResult) = _myobConnectionService.ConnectionPropertiesValidation(_view.CompanyFile)
        Return GetPropertiesValidationResult(listOfErrors)

    End Function

    ''' <summary>
    ''' Each known error adds one line, and success needs an empty list. For example,
    ''' MyobUserNameIsRequired plus MyobLibraryFileIsRequired gives Successful False and two lines.
    ''' ValidationOk adds no text but still counts as an entry. A Nothing list throws at For Each.
    ''' </summary>
    Public Function GetPropertiesValidationResult(listOfErrors As List(Of ConfigurationValidationResult)) As TaskValidationResult

        Dim errorFeedback As StringBuilder = New StringBuilder()

        Dim result As TaskValidationResult = New TaskValidationResult()

        For Each item In listOfErrors

            Select Case item

                Case ConfigurationValidationResult.MyobFileLocationIsRequired

                    errorFeedback.AppendLine("Myob File Location is required.")
                    Exit Select

                Case ConfigurationValidationResult.MyobUserNameIsRequired

                    errorFeedback.AppendLine("Myob Username is required.")
                    Exit Select

                Case ConfigurationValidationResult.MyobApplicationPathIsRequired

                    errorFeedback.AppendLine("Myob Application Path is required.")
                    Exit Select

                Case ConfigurationValidationResult.MyobVersionIsRequired

                    errorFeedback.AppendLine("Myob Version is required.")
                    Exit Select

                Case ConfigurationValidationResult.DatalineUsernameIsRequired

                    errorFeedback.AppendLine("Dataline Username is required.")
                    Exit Select

                Case ConfigurationValidationResult.DatalinePasswordIsRequired

                    errorFeedback.AppendLine("Dataline Password is required.")
                    Exit Select

                Case ConfigurationValidationResult.MyobLibraryFileIsRequired

                    errorFeedback.AppendLine("MYOB Company File is required.")
                    Exit Select
            End Select

        Next

        result.Successful = (listOfErrors.Count = 0)
        result.ErrorMessage = errorFeedback.ToString()

        Return result

    End Function
#End Region

#Region "[Private Methods]"

    ''' <summary>
    ''' Gets the Cloud Company Files based on type
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCloudFiles() As List(Of CompanyFile)

        ' The cloud path uses the key service from the last authentication. The local path builds
        ' the library address from the company file's scheme, server and port.
        Dim sourceList As List(Of CompanyFile) = Nothing

        If _view.CompanyFile.UsingCloud Then

            sourceList = _libraryLoader.GetCloudFiles(_oauthKeyService, Nothing)
        Else
            ' Hit the local library
            Dim fullLocalNetworkPath As String = _myobConnectionService.GetFullLocalNetworkPath(_view.CompanyFile.Scheme, _view.CompanyFile.LibraryServer, _view.CompanyFile.LibraryServerPort)
            sourceList = _libraryLoader.GetLocalFiles(fullLocalNetworkPath, Nothing)
        End If

        Return sourceList

    End Function

    ''' <summary>
    ''' Displays the retrieved cloudFiles form the library loader
    ''' </summary>
    ''' <param name="cloudFiles"></param>
    ''' <remarks></remarks>
    Private Sub ShowCloudFiles(cloudFiles As List(Of CompanyFile))

        ' An empty list only sets a status, and FilesInLibrary is left as it was. A Nothing list
        ' throws here.
        If cloudFiles.Count = 0 Then

            _view.SetLibraryFilesSingleStatus("No Company Files were found.")
            Return
        End If

        'Find the AccountRight Live company file selected.
        If Not _view.CompanyFile.AccountRightLiveCompanyFileId.Equals(Guid.Empty) Then

            ' The match is by Id against the saved AccountRight Live file. Guid.Empty means none
            ' is saved, and the fill-in is skipped.
            Dim cloudCompanyFile As CompanyFile = cloudFiles.FirstOrDefault(Function(a) a.Id.Equals(_view.CompanyFile.AccountRightLiveCompanyFileId))

            ' If the saved file is not listed, the company file details stay unchanged.
            If cloudCompanyFile IsNot Nothing Then

                ' Scheme, host and port come from the file's Uri. For example, an https Uri with
                ' no port written gives Scheme "https" and Port 443. The file name is also stored
                ' as the application path and the company file path.
                _view.CompanyFile.CompanyName = cloudCompanyFile.Name
                _view.CompanyFile.Scheme = cloudCompanyFile.Uri.Scheme
                _view.CompanyFile.LibraryServer = cloudCompanyFile.Uri.Host
                _view.CompanyFile.LibraryServerPort = cloudCompanyFile.Uri.Port
                _view.CompanyFile.MyobApplicationPath = cloudCompanyFile.Name
                _view.CompanyFile.MyobCompanyFilePath = cloudCompanyFile.Name

            End If

        End If

        ' The list is shown whether or not a saved file matched.
        _view.FilesInLibrary = cloudFiles

    End Sub
#End Region

#Region "[Event Handlers]"

    ''' <summary>
    ''' Async Event for retrieving the Cloud Company Files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub _fetchCompanyFileWorker_DoWork(sender As Object, e As DoWorkEventArgs)

        ' This runs on a worker thread. The list goes back through e.Result, so the view is
        ' touched only in the completion handler.
        e.Result = GetCloudFiles()

    End Sub

    ''' <summary>
    ''' Async Event to handle the result of the retrieval of the cloud company files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub _fetchCompanyFileWorker_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)

        ' The inner exception's message is shown when there is one, else the outer message.
        ' IsDirty and the busy indicator are reset below on every outcome.
        If e.Error IsNot Nothing Then

            'Ohno... something went wrong.. :(
            _view.SetLibraryFilesSingleStatus(String.Format("Error: {0}", If(e.Error.InnerException, e.Error).Message))

        ElseIf TypeOf e.Result Is List(Of CompanyFile) Then

            'Display the retrieved Company Files to the view
            ShowCloudFiles(DirectCast(e.Result, List(Of CompanyFile)))
        End If

        ' Set view to not dirty
        _view.IsDirty = False

        ' Indicate to user that search has ended
        _view.ShowBusySearchingForCompanyFiles = False

    End Sub

    ' End _fetchCompanyFileWorker_RunWorkerCompleted
    Private Sub CompanyFile_PropertyChanged(sender As Object, e As PropertyChangedEventArgs)

    End Sub
#End Region

#Region "Dispose"

    ''' <summary>
    ''' Ensures that the Async Process's have releasable resources.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose()

        ' The handlers are detached before the worker is disposed.
        RemoveHandler _fetchCompanyFileWorker.DoWork, AddressOf _fetchCompanyFileWorker_DoWork
        RemoveHandler _fetchCompanyFileWorker.RunWorkerCompleted, AddressOf _fetchCompanyFileWorker_RunWorkerCompleted
        _fetchCompanyFileWorker.Dispose()

    End Sub

#End Region

End Class
End Namespace
