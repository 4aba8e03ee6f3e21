Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Contracts
Namespace Entities
''' <summary>
''' Provides the ability to connect to a company file with myob
''' </summary>
Public Class MyobNetConnectionProperties

    ''' <summary>
    ''' Gets or sets the com pany file to work with
    ''' </summary>
    Public Property CompanyFile() As CompanyFile
        Get
            Return m_CompanyFile
        End Get
        Private Set(ByVal value As CompanyFile)
            m_CompanyFile = value
        End Set
    End Property
    Private m_CompanyFile As CompanyFile

    ''' <summary>
    ''' Gets or sets the credentials for the company file
    ''' </summary>
    ''' <returns>The credentials for the company file </returns>
    Public Property CompanyFileCredentials() As ICompanyFileCredentials
        Get
            Return m_CompanyFileCredentials
        End Get
        Set(ByVal value As ICompanyFileCredentials)
            m_CompanyFileCredentials = value
        End Set
    End Property
    Private m_CompanyFileCredentials As ICompanyFileCredentials

    ''' <summary>
    ''' Gets the OAuth configuration used to work with the key service
    ''' </summary>
    ''' <returns>The key service used</returns>
    Public Property OAuthKeyService() As IOAuthKeyService
        Get
            Return m_OAuthKeyService
        End Get
        Private Set(ByVal value As IOAuthKeyService)
            m_OAuthKeyService = value
        End Set
    End Property
    Private m_OAuthKeyService As IOAuthKeyService

    ''' <summary>
    ''' Gets the API configuration used to read the API
    ''' </summary>
    ''' <returns>The configuration</returns>
    Public Property Configuration() As IApiConfiguration
        Get
            Return m_Configuration
        End Get
        Private Set(ByVal value As IApiConfiguration)
            m_Configuration = value
        End Set
    End Property
    Private m_Configuration As IApiConfiguration

    Public Property CompanyInfo() As Company
        Get
            Return m_Company
        End Get
        Set(ByVal value As Company)
            m_Company = value
        End Set
    End Property
    Private m_Company As Company

    ''' <summary>
    ''' Credentials come from the configured username and password for both cloud and local
    ''' connections.
    ''' </summary>
    Public Sub New(userConfiguredCompanyFile As MyobCompanyFile, libraryFile As CompanyFile, Optional oauthKeyService__1 As IOAuthKeyService = Nothing)
        CompanyFileCredentials = New CompanyFileCredentials(userConfiguredCompanyFile.MyobUsername, userConfiguredCompanyFile.MyobPassword)

        CompanyFile = libraryFile
        If userConfiguredCompanyFile.UsingCloud Then
            ' Cloud connections use the developer key, secret and public API address. The key
            ' service is kept only here, so OAuthKeyService stays Nothing for local connections.
            Configuration = New ApiConfiguration(Constants.AccountRightLiveDeveloperKey, Constants.AccountRightLiveDeveloperSecret, Constants.AccountRightLiveRedirectUrl, "https://api.myob.com/accountright", True)
            OAuthKeyService = oauthKeyService__1
        Else
            Dim myUri As New UriBuilder(userConfiguredCompanyFile.LibraryServer)
            myUri.Port = userConfiguredCompanyFile.LibraryServerPort
            myUri.Path = "/accountright"

            Dim myUriString As String = myUri.ToString()
            Configuration = New ApiConfiguration(myUriString)
        End If


    End Sub
End Class
End Namespace
