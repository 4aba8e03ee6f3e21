' Stand-in for the MYOB AccountRight SDK: configuration, credentials, OAuth key service, errors and exceptions.
Imports System.Net
Imports MYOB.AccountRight.SDK.Contracts

Namespace MYOB.AccountRight.SDK

    Public Interface IApiConfiguration
        ReadOnly Property ApiBaseUrl As String
        ReadOnly Property ClientId As String
        ReadOnly Property ClientSecret As String
        ReadOnly Property RedirectUrl As String
        Property RequestCachePolicy As Cache.RequestCachePolicy
    End Interface

    ''' <summary>
    ''' The address of the API: a local library (http://server:port/accountright) or the cloud, which also
    ''' carries the developer key, secret and redirect address.
    ''' </summary>
    Public Class ApiConfiguration
        Implements IApiConfiguration

        Public Sub New(apiBaseUrl As String)
            Me.New(Nothing, Nothing, Nothing, apiBaseUrl, False)
        End Sub

        Public Sub New(clientId As String, clientSecret As String, redirectUrl As String, apiBaseUrl As String, useCloud As Boolean)
            Me.ClientId = clientId
            Me.ClientSecret = clientSecret
            Me.RedirectUrl = redirectUrl
            Me.ApiBaseUrl = apiBaseUrl
            Me.UseCloud = useCloud
        End Sub

        Public ReadOnly Property ApiBaseUrl As String Implements IApiConfiguration.ApiBaseUrl
        Public ReadOnly Property ClientId As String Implements IApiConfiguration.ClientId
        Public ReadOnly Property ClientSecret As String Implements IApiConfiguration.ClientSecret
        Public ReadOnly Property RedirectUrl As String Implements IApiConfiguration.RedirectUrl
        Public ReadOnly Property UseCloud As Boolean
        Public Property RequestCachePolicy As Cache.RequestCachePolicy Implements IApiConfiguration.RequestCachePolicy
    End Class

    Public Interface ICompanyFileCredentials
        ReadOnly Property Username As String
        ReadOnly Property Password As String
    End Interface

    ''' <summary>
    ''' A company file user's name and password, checked against the company file's users.
    ''' </summary>
    Public Class CompanyFileCredentials
        Implements ICompanyFileCredentials

        Public Sub New(username As String, password As String)
            Me.Username = username
            Me.Password = password
        End Sub

        Public ReadOnly Property Username As String Implements ICompanyFileCredentials.Username
        Public ReadOnly Property Password As String Implements ICompanyFileCredentials.Password
    End Class

    ''' <summary>
    ''' Holds the cloud tokens that the services send with each cloud request.
    ''' </summary>
    Public Interface IOAuthKeyService
        Property OAuthResponse As OAuthTokens
    End Interface

    ''' <summary>
    ''' One error the API reports for a request.
    ''' </summary>
    Public Class [Error]
        Public Property Name As String
        Public Property Message As String
        Public Property AdditionalDetails As String
        Public Property ErrorCode As Integer
        Public Property Severity As String
    End Class

    ''' <summary>
    ''' The API answered with a failure status; Errors holds what it reported, or Nothing.
    ''' </summary>
    Public Class ApiCommunicationException
        Inherits Exception

        Public Sub New(message As String, statusCode As HttpStatusCode, Optional errors As IList(Of [Error]) = Nothing)
            MyBase.New(message)
            Me.StatusCode = statusCode
            Me.Errors = errors
        End Sub

        Public ReadOnly Property StatusCode As HttpStatusCode
        Public ReadOnly Property Errors As IList(Of [Error])
    End Class

    ''' <summary>
    ''' A record was refused before it was sent.
    ''' </summary>
    Public Class ApiValidationException
        Inherits Exception

        Public Sub New(message As String, Optional errors As IList(Of [Error]) = Nothing)
            MyBase.New(message)
            Me.Errors = errors
        End Sub

        Public ReadOnly Property Errors As IList(Of [Error])
    End Class

    ''' <summary>
    ''' The operation cannot be carried out on the record given.
    ''' </summary>
    Public Class ApiOperationException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
