Imports System.IO
Imports System.Net
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports Cyvorix.Framework.Crypto
Imports Cyvorix.Framework.LicenseValidator.ServiceData

Partial Public Class LicenseValidatorMulti(Of T)
    ''' <summary>
    ''' Log Name for Log4Net
    ''' </summary>
    Public Const LogName As String = "Cyvorix.Framework.LicenseValidator"

    ''' <summary>
    ''' Key and IV that SimpleCryptography uses to encrypt the cached result.
    ''' ValidateObjectState rejects it unless both Key and IV are exactly 32 bytes.
    ''' </summary>
    Private _KeyAndIV As KeyAndIV = Nothing
    ''' <summary>
    ''' Gets or sets the encryption AES 256 key and initialisation vector (IV). Both must be 32 bytes long.
    ''' </summary>
    ''' <value>The encryption AES 256 key and initialisation vector (IV).</value>
    ''' <returns>The encryption AES 256 key and initialisation vector (IV).</returns>
    ''' <remarks>
    ''' <para>Must be assigned before validating.</para>
    ''' <para>Must be 32 bytes in length.</para>
    ''' <para>Must be exactly the same key that the other system calls (eg. an automated batch process) the IsLicenseValid method on use.</para>
    ''' </remarks>
    Public Property EncryptionKeyAndIV() As KeyAndIV

        Get
            Return _KeyAndIV
        End Get

        Set(value As KeyAndIV)
            _KeyAndIV = value
        End Set

    End Property

#Region "Properties"

    Private _WebService As ILicenseMultiValidation = Nothing

    ''' <summary>
    ''' Bounds in days for the random offset of the next check. With the defaults of 14 and 72,
    ''' a fresh result is rechecked after 14 to 72 whole days, but never later than the licence
    ''' expiry.
    ''' </summary>
    Public Property CheckDateRange As Cyvorix.Framework.LicenseValidator.CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72))

    ''' <summary>
    ''' When True, the cached result is ignored and every call goes to the service.
    ''' </summary>
    Private _ForceCheck As Boolean = False

    Public Property ForceCheck() As Boolean

        Get
            Return _ForceCheck
        End Get

        Set(value As Boolean)
            _ForceCheck = value
        End Set

    End Property

    Private _Logger As log4net.ILog = log4net.LogManager.GetLogger(LogName)

    Public WriteOnly Property WebServiceClient() As ClientBase(Of ILicenseMultiValidation)

        Set(value As ClientBase(Of ILicenseMultiValidation))
            ' Only the channel built from the client's ChannelFactory is kept. The client
            ' object itself is not stored.
            _WebService = value.ChannelFactory.CreateChannel()
        End Set

    End Property

    ''' <exception cref="System.ArgumentException">
    ''' <para>value must implement ICommunicationObject.</para>
    ''' </exception>
    Public Property WebService() As ILicenseMultiValidation

        Get
            Return _WebService
        End Get

        Set(value As ILicenseMultiValidation)
            If value Is Nothing Then
                Throw New ArgumentNullException("value")
            End If

            ' FetchValidationResultFromServer casts the service to ICommunicationObject to
            ' open, close and abort it. A value without it is rejected here instead of failing
            ' during a check.
            If Not TypeOf (value) Is ICommunicationObject Then
                Throw New ArgumentException("WebServiceChannel must implement ICommunicationObject.")
            End If

            _WebService = value
        End Set

    End Property

#Region "Multi"

    ''' <summary>
    ''' Gets or sets the Classic ASP configuration reader/writer.
    ''' </summary>
    ''' <value>The configuration reader/writer.</value>
    ''' <returns>The configuration reader/writer.</returns>
    ''' <remarks>Must be assigned before validating.</remarks>
    Public Property ConfigurationReaderWriter() As ILicenseConfigurationReaderWriter

    ''' <summary>
    ''' Raised from the asynchronous callback, so handlers run on a thread-pool thread and not
    ''' on the caller's thread.
    ''' </summary>
    Public Event IsLicenseValidCompleteMulti As EventHandler(Of IsLicenseValidCompleteEventArgsMulti(Of T))
    Public Event DeserialisationError As EventHandler(Of DeserialisationErrorEventArgsMulti(Of T))

    Public Sub New()
        ' Sets the process-wide ServicePointManager protocol, so every other connection made
        ' through it in this process is also limited to TLS 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
    End Sub

#End Region

#End Region

#Region "IsValid"

    ''' <summary>
    ''' Checks if the license key is valid.
    ''' </summary>
    ''' <param name="licenseKey">The T to retrieve the key value.</param>
    ''' <returns>The validation result for the licence key.</returns>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>licenseKey is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>
    ''' <para>Checks against local cache first, then tries against the web service.</para>
    ''' </remarks>
    Public Function IsLicenseValid(licenseKey As T) As LicenseValidationMultiEntity(Of T)
        ' Object state is checked before the argument. A missing key, service or reader/writer
        ' throws InvalidOperationException even when licenseKey is Nothing.
        ValidateObjectState()

        If licenseKey Is Nothing Then
            Throw New ArgumentNullException("licenseMagicValue")
        End If

        ' True marks the configuration as loaded here, so the updated result is saved back
        ' through ConfigurationReaderWriter.
        Return IsMyobSerialValidInternal(licenseKey, _ConfigurationReaderWriter.Load(), True)
    End Function

    ''' <summary>
    ''' Checks if the license key is valid.
    ''' </summary>
    ''' <param name="licenseKey">The Myob serial to check validity.</param>
    ''' <param name="config">The configuration to check validity from and write validity to.</param>
    ''' <returns>The validation result for the licence key.</returns>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>licenseKey is null.</para>
    ''' <para>OR</para>
    ''' <para>config is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>Checks against local cache first, then tries against the web service.</remarks>
    Public Function IsLicenseValid(licenseKey As T, config As ILicenseConfiguration) As LicenseValidationMultiEntity(Of T)
        ValidateObjectState()

        If licenseKey Is Nothing Then
            Throw New ArgumentNullException("licenseMagicValue")
        End If

        If config Is Nothing Then
            Throw New ArgumentNullException("config")
        End If

        ' False: the caller owns config. The result is written into it but not saved.
        Return IsMyobSerialValidInternal(licenseKey, config, False)
    End Function

    ''' <summary>
    ''' Returns the cached result while both its dates are still ahead. Otherwise it asks the
    ''' service, writes the new result into the configuration and saves it only when the
    ''' configuration was loaded here.
    ''' </summary>
    Private Function IsMyobSerialValidInternal(licenseKey As T, config As ILicenseConfiguration, selfLoadedConfig As Boolean) As LicenseValidationMultiEntity(Of T)
        Dim cachedResult As LicenseValidationMultiEntity(Of T) = GetValidationFromConfig(config)

        ' Both dates must be in the future, so an expired licence is rechecked even before its
        ' next-check date. A default result has both dates one second in the past and always
        ' falls through to the service.
        If Not _ForceCheck AndAlso DateTime.UtcNow <= cachedResult.NextCheckDateUtc AndAlso DateTime.UtcNow <= cachedResult.ExpiryDateUtc Then
            Return cachedResult
        End If

        _Logger.Debug("Checking Cyvorix license server for License validity...")
        Dim newConfig As ILicenseConfiguration
        Dim loadedConfig As Boolean

        ' Nothing is written before this call returns. If the service fails, the exception
        ' propagates and the stored result is left unchanged.
        Dim serverValidation As LicenseValidationMultiResult = FetchValidationResultFromServer(licenseKey)
        _Logger.InfoFormat("License validity updated. IsValid: {0}, ExpiryDate (UTC): {1:g}. Multi: {2}", serverValidation.IsValid, serverValidation.ExpiryDateUtc, serverValidation.IsMultiConfig)

        Dim validation As New LicenseValidationMultiEntity(Of T)
        validation.ExpiryDateUtc = serverValidation.ExpiryDateUtc
        validation.IsValid = serverValidation.IsValid
        validation.IsMultiConfig = serverValidation.IsMultiConfig
        validation.LicenseKey = licenseKey
        ' The old cached dates feed the random seed, so workstations with different cached
        ' results draw different days.
        validation.NextCheckDateUtc = GetNewNextCheckDate(cachedResult, serverValidation)

        loadedConfig = _ConfigurationReaderWriter.Load() Is Nothing

        If selfLoadedConfig AndAlso Not loadedConfig Then
            newConfig = _ConfigurationReaderWriter.Load()
        Else
            newConfig = config
        End If

        ' This is a no-op when newConfig is Nothing, and the Save below is skipped as well.
        WriteValidationToConfig(validation, newConfig)

        ' Configurations passed in by the caller are only written to. Saving them is left to
        ' the caller.
        If selfLoadedConfig AndAlso newConfig IsNot Nothing Then
            _ConfigurationReaderWriter.Save(newConfig)
            _Logger.Debug("License validity saved.")
        End If

        Return validation
    End Function

#End Region

#Region "BeginIsValid"

    ''' <summary>
    ''' Asynchronously checks if the license key is valid.
    ''' </summary>
    ''' <param name="licenseKey">The T to retrieve the key value.</param>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>licenseKey is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>
    ''' <para>Checks against local cache first, then tries against the web service.</para>
    ''' </remarks>
    Public Sub BeginIsLicenseValid(ByVal licenseKey As T)
        ' Exceptions thrown by IsLicenseValid resurface from EndInvoke inside the callback on
        ' a thread-pool thread, never to the caller of this method.
        Dim del As Func(Of T, LicenseValidationMultiEntity(Of T)) = AddressOf Me.IsLicenseValid

        ' State is Nothing here. The callback recovers the delegate from
        ' AsyncResult.AsyncDelegate instead.
        del.BeginInvoke(licenseKey, AddressOf IsLicenseValidCallback, Nothing)
    End Sub

    ''' <summary>
    ''' Asynchronously checks if the Myob serial is valid.
    ''' </summary>
    ''' <param name="licenseKey">The Myob serial to check validity.</param>
    ''' <param name="config">The configuration to check validity from and write validity to.</param>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>licenseKey is null.</para>
    ''' <para>OR</para>
    ''' <para>config is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>
    ''' <para>Checks against local cache first, then tries against the web service.</para>
    ''' </remarks>
    Public Sub BeginIsLicenseValid(ByVal licenseKey As T, ByVal config As ILicenseConfiguration)
        Dim del As Func(Of T, ILicenseConfiguration, LicenseValidationMultiEntity(Of T)) = AddressOf Me.IsLicenseValid

        del.BeginInvoke(licenseKey, config, AddressOf IsLicenseValidCallbackWithConfig, Nothing)
    End Sub


    ''' <summary>
    ''' Asynchronously checks if the Myob serial is valid.
    ''' </summary>
    ''' <param name="licenseKey">The Myob serial to check validity.</param>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>licenseKey is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>
    ''' <para>Checks against local cache first, then tries against the web service.</para>
    ''' </remarks>
    Public Sub BeginIsLicenseValid(ByVal licenseKey As Func(Of T))
        ' The key function runs on the thread pool. LicenseKeyFuncCallback then passes its
        ' result to the key-only overload.
        licenseKey.BeginInvoke(AddressOf LicenseKeyFuncCallback, Nothing)
    End Sub

    ''' <summary>
    ''' Asynchronously checks if the Myob serial is valid.
    ''' </summary>
    ''' <param name="licenseKey">The Myob serial to check validity.</param>
    ''' <param name="config">The configuration to check validity from and write validity to.</param>
    ''' <remarks>
    ''' <para>Checks against local cache first, then tries against the web service.</para>
    ''' </remarks>
    Public Sub BeginIsLicenseValid(ByVal licenseKey As Func(Of T), ByVal config As ILicenseConfiguration)
        ' config travels as the AsyncState, and LicenseKeyFuncCallback uses it to pick the
        ' overload.
        licenseKey.BeginInvoke(AddressOf LicenseKeyFuncCallback, config)
    End Sub

    ''' <summary>
    ''' Takes the key from the finished Func(Of T) and starts the matching check.
    ''' </summary>
    Private Sub LicenseKeyFuncCallback(ByVal arg As IAsyncResult)
        ' The cast only works on the AsyncResult that delegate BeginInvoke produces. EndInvoke
        ' rethrows any exception from the key function.
        Dim licenseKey As T = CType(CType(arg, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate, Func(Of T)).EndInvoke(arg)

        ' A Nothing config is therefore treated as no config. The result is then saved through
        ' ConfigurationReaderWriter instead of raising ArgumentNullException.
        If arg.AsyncState Is Nothing Then
            BeginIsLicenseValid(licenseKey)
        Else
            BeginIsLicenseValid(licenseKey, CType(arg.AsyncState, ILicenseConfiguration))
        End If
    End Sub

    Private Sub IsLicenseValidCallback(ByVal arg As IAsyncResult)
        ' The delegate type must match the one created in BeginIsLicenseValid(T), or this cast
        ' fails.
        Dim result As LicenseValidationMultiEntity(Of T) = CType(CType(arg, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate, Func(Of T, LicenseValidationMultiEntity(Of T))).EndInvoke(arg)
        RaiseEvent IsLicenseValidCompleteMulti(Me, New IsLicenseValidCompleteEventArgsMulti(Of T)(result))
    End Sub

    Private Sub IsLicenseValidCallbackWithConfig(ByVal arg As IAsyncResult)
        ' The delegate type must match the two-argument one created in BeginIsLicenseValid(T,
        ' config).
        Dim result As LicenseValidationMultiEntity(Of T) = CType(CType(arg, System.Runtime.Remoting.Messaging.AsyncResult).AsyncDelegate, Func(Of T, ILicenseConfiguration, LicenseValidationMultiEntity(Of T))).EndInvoke(arg)
        RaiseEvent IsLicenseValidCompleteMulti(Me, New IsLicenseValidCompleteEventArgsMulti(Of T)(result))
    End Sub

#End Region

#Region "Validation to Config"

    ''' <summary>
    ''' Writes a LicenseValidationEntity value inside a configuration object.
    ''' </summary>
    ''' <param name="validationResult">The result to write.</param>
    ''' <param name="config">The configuration to add the result to.</param>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>If the config is Nothing, then it returns without throwing an exception.</remarks>
    Public Sub WriteValidationToConfig(validationResult As LicenseValidationMultiEntity(Of T), config As ILicenseConfiguration)
        If config Is Nothing Then
            Exit Sub
        End If

        ' A Nothing result is stored as the default invalid result, so the next read forces a
        ' service check.
        If validationResult Is Nothing Then
            config.LicenseValue = ValidationToEncryptedString(CreateDefaultCachedResult())
        Else
            config.LicenseValue = ValidationToEncryptedString(validationResult)
        End If
    End Sub

    ''' <summary>
    ''' Reads a LicenseValidationEntity value from a configuration.
    ''' </summary>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    ''' <remarks>If the config is Nothing, then it returns a default (invalid) result without throwing an exception.</remarks>
    Public Function GetValidationFromConfig(config As ILicenseConfiguration) As LicenseValidationMultiEntity(Of T)
        If config Is Nothing Then
            Return CreateDefaultCachedResult()
        End If

        ' An empty value, as before the first check, gives the default result, whose past
        ' dates force a service check.
        If String.IsNullOrEmpty(config.LicenseValue) Then
            Return CreateDefaultCachedResult()
        End If

        Return EncryptedStringToValidation(config.LicenseValue)
    End Function

    ''' <summary>
    ''' Encrypts a LicenseValidationEntity value to string.
    ''' </summary>
    ''' <param name="validationResult">The value to encrypt.</param>
    ''' <returns>The encrypted serialised object.</returns>
    ''' <exception cref="System.ArgumentNullException">
    ''' <para>validationResult is null.</para>
    ''' </exception>
    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' </exception>
    Public Function ValidationToEncryptedString(validationResult As LicenseValidationMultiEntity(Of T)) As [String]
        If validationResult Is Nothing Then
            Throw New ArgumentNullException("validationResult")
        End If

        ' XmlSerializer stores only public read/write properties, and it needs parameterless
        ' constructors on the entity and on T.
        Dim serialiser As New XmlSerializer(GetType(LicenseValidationMultiEntity(Of T)))
        Dim CryptoSystem As SimpleCryptography

        Using memStream As New MemoryStream()
            serialiser.Serialize(memStream, validationResult)
            ' The XML bytes are encrypted with KeyAndIV and returned as Base64, so they fit
            ' the string-valued LicenseValue.
            CryptoSystem = New SimpleCryptography(_KeyAndIV)
            Return Convert.ToBase64String(CryptoSystem.Encrypt(memStream.ToArray()))
        End Using
    End Function

#End Region

    ''' <summary>
    ''' The service receives licenseMagicValue.ToString(). For the serial types this is the
    ''' normalised value.
    ''' </summary>
    Private Function FetchValidationResultFromServer(licenseMagicValue As T) As LicenseValidationMultiResult
        Dim proxy = CType(_WebService, ICommunicationObject)
        ' A channel that is already open is left open. Only a channel opened here is closed
        ' afterwards.
        Dim isOpen As Boolean = proxy.State = CommunicationState.Opened

        Try

            If Not isOpen Then proxy.Open()
            Return _WebService.IsLicenseValid(licenseMagicValue.ToString())

        Catch communcationException As CommunicationException
            ' A failed channel is aborted because a faulted channel cannot be closed normally.
            ' Close in Finally on an aborted channel does nothing.
            proxy.Abort()
            Throw
        Catch ex As Exception
            proxy.Abort()
            Throw
        Finally

            If Not isOpen Then proxy.Close()

        End Try
    End Function

    ''' <summary>
    ''' Create a default (invalid) result.
    ''' Sets the next check and expiry dates to one second in the past and the IsValid property to false.
    ''' </summary>
    Private Function CreateDefaultCachedResult() As LicenseValidationMultiEntity(Of T)
        Dim result As New LicenseValidationMultiEntity(Of T)
        result.IsValid = False
        result.IsMultiConfig = False
        ' One second in the past, so the date check in IsMyobSerialValidInternal always sends
        ' this result to the service.
        result.NextCheckDateUtc = DateTime.UtcNow.AddSeconds(-1)
        result.ExpiryDateUtc = DateTime.UtcNow.AddSeconds(-1)

        Return result
    End Function

    ''' <summary>
    ''' Gets an appropriate next check date. Randomised so that when there are multiple workstations, they are spread out to avoid hitting the web service at the same time on the same day.
    ''' </summary>
    ''' <param name="validationResult">The validation result entity.</param>
    ''' <param name="serverValidation">The validation result from the server.</param>
    ''' <returns>An appropriate next check date.</returns>
    Private Function GetNewNextCheckDate(validationResult As LicenseValidationMultiEntity(Of T), serverValidation As LicenseValidationMultiResult) As DateTime
        Dim randomiser As Random
        Dim result As DateTime
        ' The current time, the old and new dates and the type are mixed so that workstations
        ' checking at the same moment still get different seeds. XOR is bitwise, so it cannot
        ' overflow.
        Dim seed As Integer = DateTime.UtcNow.GetHashCode() Xor
            validationResult.NextCheckDateUtc.GetHashCode() Xor
            validationResult.ExpiryDateUtc.GetHashCode() Xor
            serverValidation.ExpiryDateUtc.GetHashCode() Xor
            GetType(LicenseValidatorMulti(Of T)).GetHashCode() Xor
            &H7A4FCF49

        randomiser = New Random(seed)
        ' Random.Next excludes its upper bound, hence the +1. With 14 and 72 the draw is 14 to
        ' 72 days inclusive, and CInt rounds fractional day counts.
        result = DateTime.UtcNow.AddDays(
            randomiser.Next(CInt(CheckDateRange.Minimum.TotalDays), CInt(CheckDateRange.Maximum.TotalDays) + 1)
            )

        ' The next check never falls after expiry. For example, a licence expiring in 10 days
        ' is rechecked in 10 days, although the minimum is 14.
        If result > serverValidation.ExpiryDateUtc Then
            result = serverValidation.ExpiryDateUtc
        End If

        Return result
    End Function

    ''' <exception cref="System.InvalidOperationException">
    ''' <para>KeyAndIV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.Key is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV.IV is null.</para>
    ''' <para>OR</para>
    ''' <para>KeyAndIV does not contain a 32 byte long Key and IV.</para>
    ''' <para>OR</para>
    ''' <para>WebServiceChannel is null.</para>
    ''' <para>ConfigurationReaderWriter is null.</para>
    ''' </exception>
    Private Sub ValidateObjectState()
        ' Runs first in both IsLicenseValid overloads, before any argument is checked.
        If _KeyAndIV Is Nothing OrElse _KeyAndIV.Key Is Nothing OrElse _KeyAndIV.IV Is Nothing Then
            Throw New InvalidOperationException("You must set the KeyAndIV property.")
        End If

        ' Lengths are checked here, so a wrong key fails before any service call.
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

End Class        ' LicenseValidatorMulti
