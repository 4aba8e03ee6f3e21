Imports System.Net
Imports System.ServiceModel
Imports Cyvorix.Framework.Crypto
Imports Cyvorix.Framework.LicenseValidator
Imports Xunit

''' <summary>
''' The licence check as 001 and 004 build it (Helper.CreateLicenseValidator), against the licence
''' server stand-in that App.config points at.
''' </summary>
Public Class LicenseValidatorTests

    Private Class Config
        Implements ILicenseConfiguration
        Public Property LicenseValue As String Implements ILicenseConfiguration.LicenseValue
    End Class

    ' The programs' licensing pair (Constants.KeyAndIvForLicensing): 32 zero bytes each.
    Private Shared ReadOnly KeyAndIv As New KeyAndIV(New Byte(31) {}, New Byte(31) {})

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with an empty configuration
    ''' and a save count of zero.
    ''' </summary>
    Private _Config As New Config()
    ''' <summary>
    ''' Counts calls to the save delegate, letting tests tell whether the validator saved the
    ''' configuration itself.
    ''' </summary>
    Private _Saves As Integer

    Private Function CreateMultiValidator() As MyobSerialLicenseValidatorMulti
        Dim oResult = New MyobSerialLicenseValidatorMulti
        oResult.CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72))
        ' Reading always returns the test's own configuration object and saving only counts, so
        ' whatever was written can be inspected directly on _Config.
        oResult.ConfigurationReaderWriter = New DelegateConfigurationReaderWriter(Function() _Config, Sub(c) _Saves += 1)
        oResult.EncryptionKeyAndIV = KeyAndIv
        ' The endpoint name is looked up in the client section of App.config.
        oResult.WebService = New LicenseValidationMultiClient("Cyvorix.LicenseValidation.CWise")
        Return oResult
    End Function

    <Fact>
    Public Sub MyobSerialIsRefusedByTheLicenceServer()
        Dim validator As New MyobSerialLicenseValidator With {
            .CheckDateRange = New CheckDateRange(TimeSpan.FromDays(14), TimeSpan.FromDays(72)),
            .ConfigurationReaderWriter = New DelegateConfigurationReaderWriter(Function() _Config, Sub(c) _Saves += 1),
            .EncryptionKeyAndIV = KeyAndIv,
            .WebService = New LicenseValidationClient("Cyvorix.LicenseValidation.CWise")
        }

        Dim result = validator.IsLicenseValid(New MyobSerial("CWise,1234-5678-9012"))

        Assert.False(result.IsValid)
        Assert.Equal(Date.MinValue, result.ExpiryDateUtc)
        ' Without a configuration argument the validator reads and saves through
        ' ConfigurationReaderWriter, here exactly once.
        Assert.Equal(1, _Saves)
        ' Reading the cached text back gives a result equal to the one returned, so the returned
        ' result is what was stored.
        Assert.Equal(result, validator.GetValidationFromConfig(_Config))
    End Sub

    <Fact>
    Public Sub MultiSerialIsRefusedByTheLicenceServer()
        Dim result = CreateMultiValidator().IsLicenseValid(New MyobSerialMulti("CWiseMyobLive,1234-5678-9012"), _Config)

        Assert.False(result.IsValid)
        Assert.False(result.IsMultiConfig)
        ' A configuration passed in is written to but saving is left to the caller.
        Assert.Equal(0, _Saves)
        Assert.False(String.IsNullOrEmpty(_Config.LicenseValue))
    End Sub

    <Fact>
    Public Sub ValidationWrittenToTheConfigurationReadsBackTheSame()
        Dim validator = CreateMultiValidator()
        Dim validation As New LicenseValidationMultiEntity(Of MyobSerialMulti) With {
            .IsValid = False, .IsMultiConfig = True, .LicenseKey = New MyobSerialMulti("CWiseMyobLive,AB-12 34"),
            .ExpiryDateUtc = New Date(2020, 5, 6, 7, 8, 9, DateTimeKind.Utc), .NextCheckDateUtc = New Date(2020, 4, 1, 0, 0, 0, DateTimeKind.Utc)}

        validator.WriteValidationToConfig(validation, _Config)
        Dim readBack = validator.GetValidationFromConfig(_Config)

        ' The stored text holds no IsValid entry, yet the read-back entity equals the written one,
        ' whose IsValid is False.
        Assert.DoesNotContain("IsValid", _Config.LicenseValue)
        Assert.Equal(validation, readBack)
        Assert.True(readBack.IsMultiConfig)
        ' The key comes back as AB1234 after the comma, its hyphen and space gone, while the part
        ' before the comma stays.
        Assert.Equal("CWiseMyobLive,AB1234", readBack.LicenseKey.Value)
    End Sub

    <Fact>
    Public Sub CachedValidationPastItsNextCheckDateIsCheckedAgain()
        Dim validator = CreateMultiValidator()
        ' A cached valid result whose next check date has passed, though the licence has not expired.
        validator.WriteValidationToConfig(New LicenseValidationMultiEntity(Of MyobSerialMulti) With {
            .IsValid = True, .LicenseKey = New MyobSerialMulti("CWiseMyobLive,1234"),
            .ExpiryDateUtc = DateTime.UtcNow.AddDays(100), .NextCheckDateUtc = DateTime.UtcNow.AddDays(-1)}, _Config)

        ' Because the cached next check date is a day past, the validator asks the server again
        ' although expiry is 100 days away; the refusal replaces the cache and is saved once.
        Dim result = validator.IsLicenseValid(New MyobSerialMulti("CWiseMyobLive,1234"))

        Assert.False(result.IsValid)
        Assert.Equal(1, _Saves)
        Assert.False(validator.GetValidationFromConfig(_Config).IsValid)
    End Sub

    <Fact>
    Public Sub UnreachableServiceThrowsAndKeepsTheCachedValue()
        Dim validator = CreateMultiValidator()
        Dim client As New LicenseValidationMultiClient("Cyvorix.LicenseValidation.CWise")
        ' Binding to port 0 gets a free port from the system; stopping the listener leaves nothing
        ' on it, so the call fails with a refused connection.
        Dim closedPort As New Sockets.TcpListener(IPAddress.Loopback, 0)
        closedPort.Start()
        client.Endpoint.Address = New EndpointAddress(String.Format("http://127.0.0.1:{0}/LicenseValidation/", CType(closedPort.LocalEndpoint, IPEndPoint).Port))
        closedPort.Stop()
        validator.WebService = client
        ' Writing Nothing first gives the configuration a known value to compare after the failed
        ' call.
        validator.WriteValidationToConfig(Nothing, _Config)
        Dim cached = _Config.LicenseValue

        ' ThrowsAny also accepts subclasses of CommunicationException, such as
        ' EndpointNotFoundException.
        Assert.ThrowsAny(Of CommunicationException)(Function() validator.IsLicenseValid(New MyobSerialMulti("CWiseMyobLive,1234")))

        ' A failed call neither changes the cached text nor saves.
        Assert.Equal(cached, _Config.LicenseValue)
        Assert.Equal(0, _Saves)
    End Sub

End Class
