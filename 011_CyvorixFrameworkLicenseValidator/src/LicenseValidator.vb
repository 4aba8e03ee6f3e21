Imports System.IO
Imports System.Net
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports Cyvorix.Framework.Crypto
Imports Cyvorix.Framework.LicenseValidator.ServiceData

''' <summary>
''' Single-licence twin of LicenseValidatorMulti: checks a key against the ILicenseValidation
''' service and caches the answer, encrypted, in the configuration until its next check date.
''' </summary>
Public Class LicenseValidator(Of T)

    Public Const LogName As String = "Cyvorix.Framework.LicenseValidator"

    Private _KeyAndIV As KeyAndIV = Nothing
    Private _WebService As ILicenseValidation = Nothing
    Private _Logger As log4net.ILog = log4net.LogManager.GetLogger(LogName)

    ''' <summary>
    ''' The AES 256 key and IV (32 bytes each) that encrypt the cached result.
    ''' </summary>
    Public Property EncryptionKeyAndIV() As KeyAndIV
        Get
            Return _KeyAndIV
        End Get
        Set(value As KeyAndIV)
            _KeyAndIV = value
        End Set
    End Property

    Public Property CheckDateRange As CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72))

    ''' <summary>
    ''' When True, the cached result is ignored and the call goes to the service.
    ''' </summary>
    Public Property ForceCheck As Boolean

    Public Property ConfigurationReaderWriter() As ILicenseConfigurationReaderWriter

    Public Property WebService() As ILicenseValidation
        Get
            Return _WebService
        End Get
        Set(value As ILicenseValidation)
            If value Is Nothing Then
                Throw New ArgumentNullException("value")
            End If

            If Not TypeOf (value) Is ICommunicationObject Then
                Throw New ArgumentException("WebServiceChannel must implement ICommunicationObject.")
            End If

            _WebService = value
        End Set
    End Property

    Public Sub New()
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

    ''' <summary>
    ''' Returns the cached result while both its dates are still ahead. Otherwise it asks the
    ''' service, writes the new result into the configuration and saves it.
    ''' </summary>
    Public Function IsLicenseValid(licenseKey As T) As LicenseValidationEntity(Of T)
        ValidateObjectState()

        If licenseKey Is Nothing Then
            Throw New ArgumentNullException("licenseMagicValue")
        End If

        Dim config As ILicenseConfiguration = _ConfigurationReaderWriter.Load()
        Dim cachedResult As LicenseValidationEntity(Of T) = GetValidationFromConfig(config)

        If Not _ForceCheck AndAlso DateTime.UtcNow <= cachedResult.NextCheckDateUtc AndAlso DateTime.UtcNow <= cachedResult.ExpiryDateUtc Then
            Return cachedResult
        End If

        _Logger.Debug("Checking Cyvorix license server for License validity...")
        Dim serverValidation As LicenseValidationResult = FetchValidationResultFromServer(licenseKey)
        _Logger.InfoFormat("License validity updated. IsValid: {0}, ExpiryDate (UTC): {1:g}.", serverValidation.IsValid, serverValidation.ExpiryDateUtc)

        Dim validation As New LicenseValidationEntity(Of T)
        validation.ExpiryDateUtc = serverValidation.ExpiryDateUtc
        validation.IsValid = serverValidation.IsValid
        validation.LicenseKey = licenseKey
        validation.NextCheckDateUtc = GetNewNextCheckDate(cachedResult, serverValidation)

        If config IsNot Nothing Then
            WriteValidationToConfig(validation, config)
            _ConfigurationReaderWriter.Save(config)
            _Logger.Debug("License validity saved.")
        End If

        Return validation
    End Function

    ''' <summary>
    ''' Writes a LicenseValidationEntity value inside a configuration object; Nothing is stored as
    ''' the default (invalid) result.
    ''' </summary>
    Public Sub WriteValidationToConfig(validationResult As LicenseValidationEntity(Of T), config As ILicenseConfiguration)
        If config Is Nothing Then
            Exit Sub
        End If

        config.LicenseValue = ValidationToEncryptedString(If(validationResult, CreateDefaultCachedResult()))
    End Sub

    ''' <summary>
    ''' Reads a LicenseValidationEntity value from a configuration; no configuration or no value
    ''' gives the default (invalid) result.
    ''' </summary>
    Public Function GetValidationFromConfig(config As ILicenseConfiguration) As LicenseValidationEntity(Of T)
        If config Is Nothing OrElse String.IsNullOrEmpty(config.LicenseValue) Then
            Return CreateDefaultCachedResult()
        End If

        Return EncryptedStringToValidation(config.LicenseValue)
    End Function

    Public Function ValidationToEncryptedString(validationResult As LicenseValidationEntity(Of T)) As String
        If validationResult Is Nothing Then
            Throw New ArgumentNullException("validationResult")
        End If

        Dim serialiser As New XmlSerializer(GetType(LicenseValidationEntity(Of T)))

        Using memStream As New MemoryStream()
            serialiser.Serialize(memStream, validationResult)
            Return Convert.ToBase64String(New SimpleCryptography(_KeyAndIV).Encrypt(memStream.ToArray()))
        End Using
    End Function

    ''' <summary>
    ''' Decrypts a LicenseValidationEntity value; a value that cannot be read gives the default
    ''' (invalid) result, so the service is asked again.
    ''' </summary>
    Public Function EncryptedStringToValidation(encryptedValidation As String) As LicenseValidationEntity(Of T)
        Dim serialiser As New XmlSerializer(GetType(LicenseValidationEntity(Of T)))

        Try
            Using memStream As New MemoryStream(New SimpleCryptography(_KeyAndIV).Decrypt(Convert.FromBase64String(encryptedValidation)))
                Return CType(serialiser.Deserialize(memStream), LicenseValidationEntity(Of T))
            End Using
        Catch ex As Exception
            _Logger.Warn("The cached licence validation could not be read.", ex)
            Return CreateDefaultCachedResult()
        End Try
    End Function

    Private Function FetchValidationResultFromServer(licenseMagicValue As T) As LicenseValidationResult
        Dim proxy = CType(_WebService, ICommunicationObject)
        Dim isOpen As Boolean = proxy.State = CommunicationState.Opened

        Try
            If Not isOpen Then proxy.Open()
            Return _WebService.IsLicenseValid(licenseMagicValue.ToString())
        Catch ex As Exception
            proxy.Abort()
            Throw
        Finally
            If Not isOpen Then proxy.Close()
        End Try
    End Function

    ''' <summary>
    ''' Next and expiry dates one second in the past and IsValid false.
    ''' </summary>
    Private Function CreateDefaultCachedResult() As LicenseValidationEntity(Of T)
        Dim result As New LicenseValidationEntity(Of T)
        result.IsValid = False
        result.NextCheckDateUtc = DateTime.UtcNow.AddSeconds(-1)
        result.ExpiryDateUtc = DateTime.UtcNow.AddSeconds(-1)
        Return result
    End Function

    ''' <summary>
    ''' A random day within CheckDateRange, never after the licence expiry.
    ''' </summary>
    Private Function GetNewNextCheckDate(validationResult As LicenseValidationEntity(Of T), serverValidation As LicenseValidationResult) As DateTime
        Dim seed As Integer = DateTime.UtcNow.GetHashCode() Xor
            validationResult.NextCheckDateUtc.GetHashCode() Xor
            validationResult.ExpiryDateUtc.GetHashCode() Xor
            serverValidation.ExpiryDateUtc.GetHashCode() Xor
            GetType(LicenseValidator(Of T)).GetHashCode()
        Dim result As DateTime = DateTime.UtcNow.AddDays(
            New Random(seed).Next(CInt(CheckDateRange.Minimum.TotalDays), CInt(CheckDateRange.Maximum.TotalDays) + 1))

        If result > serverValidation.ExpiryDateUtc Then
            result = serverValidation.ExpiryDateUtc
        End If

        Return result
    End Function

    Private Sub ValidateObjectState()
        If _KeyAndIV Is Nothing OrElse _KeyAndIV.Key Is Nothing OrElse _KeyAndIV.IV Is Nothing Then
            Throw New InvalidOperationException("You must set the KeyAndIV property.")
        End If

        If _KeyAndIV.Key.Length <> 32 OrElse _KeyAndIV.IV.Length <> 32 Then
            Throw New InvalidOperationException("The KeyAndIV.Key and KeyAndIV.IV properties must be byte arrays of 32 bytes in length.")
        End If

        If _WebService Is Nothing Then
            Throw New InvalidOperationException("You must set the WebServiceChannel property to the WCF web service you want to validate against.")
        End If

        If _ConfigurationReaderWriter Is Nothing Then
            Throw New InvalidOperationException("You must set the ConfigurationReaderWriter property to an object that can read and write the configuration file.")
        End If
    End Sub

End Class
