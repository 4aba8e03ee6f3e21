' Stand-in for the MYOB AccountRight SDK: the services that list company files, sign in to the cloud and read the company.
Imports System.Net
Imports MYOB.AccountRight.SDK.Contracts
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK.Services

    ''' <summary>
    ''' Lists the company files of the library the configuration's address leads to, optionally filtered.
    ''' </summary>
    Public Class CompanyFileService
        Private ReadOnly _configuration As IApiConfiguration
        Private ReadOnly _keyService As IOAuthKeyService

        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            _configuration = configuration
            _keyService = keyService
        End Sub

        ''' <summary>
        ''' Reads the company file list from the local store, not from the library at ApiBaseUrl as
        ''' the SDK does, and filters it in memory.
        ''' </summary>
        Public Function GetRange(Optional queryString As String = Nothing) As CompanyFile()
            Dim files As List(Of CompanyFile) = CompanyFileStore.ListCompanyFiles(_configuration, _keyService)
            If String.IsNullOrEmpty(queryString) Then Return files.ToArray()
            Dim hasMore As Boolean
            Dim total As Integer
            Dim records As List(Of JObject) = files.Select(Function(f) JObject.FromObject(f)).ToList()
            Dim kept As List(Of JObject) = ODataQuery.Apply(records, queryString & "&$top=" & Integer.MaxValue, hasMore, total)
            Return files.Where(Function(f, i) kept.Contains(records(i))).ToArray()
        End Function
    End Class

    ''' <summary>
    ''' Reads the company details of a company file.
    ''' </summary>
    Public Class CompanyService
        Private ReadOnly _configuration As IApiConfiguration
        Private ReadOnly _keyService As IOAuthKeyService

        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            _configuration = configuration
            _keyService = keyService
        End Sub

        Public Function [Get](companyFile As CompanyFile, credentials As ICompanyFileCredentials) As Company
            Dim company As JToken = CompanyFileStore.Open(_configuration, _keyService, companyFile, credentials).Document()("Company")
            Return If(company Is Nothing, New Company(), company.ToObject(Of Company)())
        End Function
    End Class

    ''' <summary>
    ''' Cloud sign-in stand-in: any authorization code, and any held refresh token, gives fresh tokens.
    ''' </summary>
    Public Class OAuthService
        Private ReadOnly _configuration As IApiConfiguration

        Public Sub New(configuration As IApiConfiguration)
            _configuration = configuration
        End Sub

        Public Function GetTokens(code As String) As OAuthTokens
            If String.IsNullOrEmpty(code) Then
                Throw New ApiCommunicationException("The remote server returned an error: (400) Bad Request. No authorization code was given.", HttpStatusCode.BadRequest)
            End If
            Return NewTokens()
        End Function

        Public Function RenewTokens(tokens As OAuthTokens) As OAuthTokens
            If tokens Is Nothing OrElse String.IsNullOrEmpty(tokens.RefreshToken) Then
                Throw New ApiCommunicationException("The remote server returned an error: (400) Bad Request. No refresh token was given.", HttpStatusCode.BadRequest)
            End If
            Return NewTokens()
        End Function

        ''' <summary>
        ''' Scope and ExpiresIn are fixed here and the tokens are random, where the SDK passes on
        ''' what the cloud sign-in server issues.
        ''' </summary>
        Private Shared Function NewTokens() As OAuthTokens
            Return New OAuthTokens With {.AccessToken = Guid.NewGuid().ToString("N"), .RefreshToken = Guid.NewGuid().ToString("N"),
                                         .ExpiresIn = 1200, .Scope = "CompanyFile", .TokenType = "bearer"}
        End Function
    End Class

End Namespace
