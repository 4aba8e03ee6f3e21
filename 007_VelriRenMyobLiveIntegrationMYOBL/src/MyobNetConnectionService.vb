' Checks and tests the connection settings for a MYOB AccountRight company file. ConnectToMyob
' first builds connection properties through GetConnectionProperties. It then makes a real tax
' code list request and reports the outcome as a TaskValidationResult with a readable message.
' Failures inside the request are reported in the result and are not thrown.
' ConnectionPropertiesValidation checks the stored settings without any network call.
' GetFullLocalNetworkPath builds the local API address from a scheme, a host and a port.
Imports VelriRen.MyobLiveIntegration.MYOBLive.Helpers
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports log4net
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK

Public Class MyobNetConnectionService
    Private m_UseCloud As Boolean
    Public Property UseCloud As Boolean
        Get
            Return m_UseCloud
        End Get
        Private Set(value As Boolean)
            m_UseCloud = value
        End Set
    End Property

    ''' <summary>
    ''' GetConnectionProperties runs before the Try. A missing library file therefore throws an
    ''' ApplicationException to the caller instead of appearing in the returned result.
    ''' </summary>
    Public Function ConnectToMyob(userConfiguredCompanyFile As MyobCompanyFile, libraryCompanyFile As CompanyFile, Optional oauthKeyService As IOAuthKeyService = Nothing) As TaskValidationResult
        Dim logger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Live")
        logger.Info("MYOB Test Configuration Start.")
        Dim connectionProperties As MyobNetConnectionProperties = GetConnectionProperties(userConfiguredCompanyFile, libraryCompanyFile, oauthKeyService)
        Dim validationResults As TaskValidationResult = New TaskValidationResult
        Try
            ' The tax code list acts only as a probe. If it returns, the configuration, company
            ' file credentials and tokens were all accepted.
            Dim test = New MYOB.AccountRight.SDK.Services.GeneralLedger.TaxCodeService(connectionProperties.Configuration, Nothing, oauthKeyService)
            Dim tc = test.GetRange(libraryCompanyFile, Nothing, connectionProperties.CompanyFileCredentials, Nothing)
            validationResults.Successful = True
        Catch ex As System.Net.WebException
            ' Error messages from the response body are joined one per line, followed by
            ' Information. If both are empty, the exception message is used, so two errors and no
            ' Information give two lines.
            Dim errorResponse As ErrorCollection = Helper.ExtractErrorCollection(ex)
            Dim sbToString As Text.StringBuilder = New System.Text.StringBuilder
            If errorResponse.Errors IsNot Nothing AndAlso errorResponse.Errors.Count > 0 Then
                For Each err As [Error] In errorResponse.Errors
                    sbToString.AppendLine(err.Message)
                Next
            End If
            If Not String.IsNullOrEmpty(errorResponse.Information) Then
                sbToString.AppendLine(errorResponse.Information)
            End If
            If sbToString.Length = 0 Then
                sbToString.Append(ex.Message)
            End If
            validationResults.Successful = False
            validationResults.ErrorMessage = sbToString.ToString()

        Catch ex As ApiCommunicationException
            Dim statusCode = ex.StatusCode
            Select Case statusCode
                Case Net.HttpStatusCode.Unauthorized
                    validationResults.ErrorMessage = "Invalid credentials"
                Case Else
                    validationResults.ErrorMessage = statusCode.ToString
            End Select
            validationResults.Successful = False

        Catch ex As Exception
            validationResults.Successful = False
            validationResults.ErrorMessage = ex.Message
        End Try

        ' ErrorMessage is not set on success, so the finish line ends with no message.
        logger.InfoFormat("MYOB Test Configuration Finish. {0}", validationResults.ErrorMessage)
        Return validationResults
    End Function

    ''' <summary>
    ''' Throws ApplicationException when libraryCompanyFile is Nothing. The message reads
    ''' userConfiguredCompanyFile.MyobCompanyFilePath, so that argument must not be Nothing.
    ''' </summary>
    Public Function GetConnectionProperties(userConfiguredCompanyFile As MyobCompanyFile, libraryCompanyFile As CompanyFile, Optional oauthKeyService As IOAuthKeyService = Nothing) As MyobNetConnectionProperties
        Dim connectionprops As MyobNetConnectionProperties = Nothing
        If libraryCompanyFile IsNot Nothing AndAlso Not libraryCompanyFile Is Nothing Then
            connectionprops = New MyobNetConnectionProperties(userConfiguredCompanyFile, libraryCompanyFile, oauthKeyService)
        Else
            Throw New ApplicationException(String.Format("Unable to retrieve the connection properties for Company File '{0}'", userConfiguredCompanyFile.MyobCompanyFilePath))
        End If
        Return connectionprops
    End Function

    ''' <summary>
    ''' A blank scheme is chosen from the port: 443 gives https and any other port gives http. For
    ''' example, an empty scheme, host "server" and port 8080 produce an http address on port 8080
    ''' with path /accountright.
    ''' </summary>
    Public Function GetFullLocalNetworkPath(scheme As String, host As String, portNo As Integer) As String
        If String.IsNullOrEmpty(scheme) Then
            If portNo = 443 Then
                scheme = "https"
            Else
                scheme = "http"
            End If
        End If
        Dim fullAddress As UriBuilder = New UriBuilder(scheme, host)
        fullAddress.Port = portNo
        fullAddress.Path = "/accountright"
        Return fullAddress.ToString
    End Function

    ''' <summary>
    ''' Returns every rule that fails, or an empty list when all pass. The server and port are
    ''' required only for non-cloud files, and a blank server or a port of 0 fails that check. An
    ''' empty library file Guid or a blank username is flagged in either mode.
    ''' </summary>
    Public Function ConnectionPropertiesValidation(companyFile As MyobCompanyFile) As List(Of ConfigurationValidationResult)
        Dim result As List(Of ConfigurationValidationResult) = New List(Of ConfigurationValidationResult)
        If Not companyFile.UsingCloud AndAlso (String.IsNullOrEmpty(companyFile.LibraryServer) Or companyFile.LibraryServerPort = 0) Then
            result.Add(ConfigurationValidationResult.MyobFileLocationIsRequired)
        End If
        If companyFile.AccountRightLiveCompanyFileId.Equals(Guid.Empty) Then
            result.Add(ConfigurationValidationResult.MyobLibraryFileIsRequired)
        End If
        If String.IsNullOrEmpty(companyFile.MyobUsername) Then
            result.Add(ConfigurationValidationResult.MyobUserNameIsRequired)
        End If
        Return result
    End Function
End Class
