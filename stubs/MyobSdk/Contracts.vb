' Stand-in for the MYOB AccountRight SDK: the company file, company and OAuth token contracts.
Namespace MYOB.AccountRight.SDK.Contracts

    ''' <summary>
    ''' A company file in a library: Uri is the address its records are read from.
    ''' </summary>
    Public Class CompanyFile
        Public Property Id As Guid
        Public Property Name As String
        Public Property LibraryPath As String
        Public Property ProductVersion As String
        Public Property Uri As Uri
    End Class

    Public Class Company
        Public Property CompanyName As String
        Public Property SerialNumber As String
    End Class

    ''' <summary>
    ''' Cloud sign-in tokens. They count as expired ExpiresIn seconds after they were made or read.
    ''' </summary>
    Public Class OAuthTokens
        Private ReadOnly _received As DateTime = DateTime.Now

        Public Property AccessToken As String
        Public Property RefreshToken As String
        Public Property ExpiresIn As Integer
        Public Property Scope As String
        Public Property TokenType As String

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property ReceivedTime As DateTime
            Get
                Return _received
            End Get
        End Property

        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property HasExpired As Boolean
            Get
                Return DateTime.Now >= _received.AddSeconds(ExpiresIn)
            End Get
        End Property
    End Class

End Namespace
