' Lists MYOB AccountRight company files, either from the cloud API with OAuth or from a local API
' address, and obtains, renews or clears OAuth tokens. GetCloudFiles reuses the tokens held by an
' OAuthKeyService and exchanges a new authorization code only when none are held or they have
' expired. It writes the new tokens back into that same service object, so later SDK calls made
' with it see them. OAuthKeyService starts from the cloud token data stored on a configured
' company file. Both listing methods can narrow the request to one file id with an OData filter,
' and each call replaces the fields.
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Services
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Namespace Helpers
    Public Class MyobNetLibraryLoader
        Dim _configuration As ApiConfiguration
        Dim _oAuthKeyService As OAuthKeyService

        Dim _companyFileService As CompanyFileService

        ''' <summary>
        ''' Returns all cloud company files, or only the one whose Id matches _libraryFileId. Errors
        ''' from the token exchange or from the listing call reach the caller, unlike in
        ''' GetLocalFiles.
        ''' </summary>
        Public Function GetCloudFiles(oauthKeyService As OAuthKeyService, Optional _libraryFileId As String = Nothing) As List(Of CompanyFile)
            _configuration = New ApiConfiguration("YOUR_MYOB_API_KEY", "YOUR_MYOB_API_SECRET", "http://desktop", "https://api.myob.com/accountright", True)
            ' The Reload cache level sends each request to the server instead of answering it from
            ' a cached response.
            _configuration.RequestCachePolicy = New Net.Cache.RequestCachePolicy(Net.Cache.RequestCacheLevel.Reload)
            _oAuthKeyService = oauthKeyService

            Dim result As CompanyFile()

            ' When no tokens are held or they have expired, the new tokens are stored on the
            ' caller's key service object, not on a copy.
            If _oAuthKeyService.OAuthResponse Is Nothing OrElse _oAuthKeyService.OAuthResponse.HasExpired Then
                Dim _OAuthService As OAuthService = New OAuthService(_configuration)
                _oAuthKeyService.OAuthResponse = _OAuthService.GetTokens(OAuthLogin.GetAuthorizationCode(_configuration))
            End If

            ' The service is handed the key service so that its requests are authorized with the
            ' tokens set above.
            _companyFileService = New CompanyFileService(_configuration, Nothing, _oAuthKeyService)

            If Not String.IsNullOrEmpty(_libraryFileId) Then
                ' The id is placed into the filter without escaping, so it must already be in GUID
                ' form.
                Dim filterString As String = String.Format("$filter=Id eq guid'{0}'", _libraryFileId)
                result = _companyFileService.GetRange(filterString)
            Else
                result = _companyFileService.GetRange()
            End If
            Return result.ToList()
        End Function

        ''' <summary>
        ''' Local listing uses no OAuth. Any failure returns an empty list, so callers cannot tell
        ''' an unreachable server from a library with no files.
        ''' </summary>
        Public Function GetLocalFiles(localApiUrl As String, Optional _libraryFileId As String = Nothing) As List(Of CompanyFile)
            Dim result As CompanyFile()

            Try
                _configuration = New ApiConfiguration(localApiUrl)

                _companyFileService = New CompanyFileService(_configuration, Nothing, Nothing)

                If Not String.IsNullOrEmpty(_libraryFileId) Then
                    Dim filterString As String = String.Format("$filter=Id eq guid'{0}'", _libraryFileId)
                    result = _companyFileService.GetRange(filterString)
                Else
                    result = _companyFileService.GetRange()
                End If
            Catch ex1 As ApiCommunicationException
                Dim statuscode = ex1.StatusCode
                Return New List(Of CompanyFile)
            Catch ex2 As Exception
                Return New List(Of CompanyFile)
            End Try
            Return result.ToList()
        End Function

        ''' <summary>
        ''' Always requests a fresh authorization and ignores any stored tokens. The local
        ''' _configuration hides the field, so the class state stays unchanged.
        ''' </summary>
        Function GetCloudTokenData() As OAuthTokens
            Dim _configuration As ApiConfiguration = New ApiConfiguration("YOUR_MYOB_API_KEY", "YOUR_MYOB_API_SECRET", "http://desktop", "https://api.myob.com/accountright", True)
            Dim _OAuthService As OAuthService = New OAuthService(_configuration)
            Dim tokensObj As OAuthTokens = _OAuthService.GetTokens(OAuthLogin.GetAuthorizationCode(_configuration))
            Return tokensObj
        End Function

        ''' <summary>
        ''' Exchanges the given tokens for renewed ones through the SDK. The caller must keep the
        ''' returned object, because nothing here stores it.
        ''' </summary>
        Public Function RefreshCloudTokenData(tokenData As OAuthTokens) As OAuthTokens
            Dim _configuration As ApiConfiguration = New ApiConfiguration("YOUR_MYOB_API_KEY", "YOUR_MYOB_API_SECRET", "http://desktop", "https://api.myob.com/accountright", True)
            Dim _OAuthService As OAuthService = New OAuthService(_configuration)
            Dim tokens As OAuthTokens = _OAuthService.RenewTokens(tokenData)
            Return tokens
        End Function

        ''' <summary>
        ''' Only the OAuthLogin session is ended. Tokens held by an OAuthKeyService stay in place.
        ''' </summary>
        Public Sub LogOff()
            OAuthLogin.LogOff()
        End Sub
    End Class


    Public Class OAuthKeyService
        Implements IOAuthKeyService
        Dim _tokens As OAuthTokens
        ''' <summary>
        ''' userConfiguredCompanyFile must not be Nothing. A Nothing CloudTokenData makes
        ''' GetCloudFiles fetch new tokens.
        ''' </summary>
        Public Sub New(userConfiguredCompanyFile As MyobCompanyFile)
            _tokens = userConfiguredCompanyFile.CloudTokenData
        End Sub
        Public Property OAuthResponse() As OAuthTokens Implements IOAuthKeyService.OAuthResponse
            Set(value As OAuthTokens)
                _tokens = value
            End Set
            Get
                Return _tokens
            End Get
        End Property
    End Class
End Namespace
