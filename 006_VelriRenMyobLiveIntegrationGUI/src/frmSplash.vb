' Splash form that makes sure a configuration exists and then checks both remote connections
' before the application continues. On load it shows the configuration form if no configuration is
' found, reloads the last-used named configuration, saves it, and starts the test worker. The test
' worker checks MYOB, including license validity, and then VelriRen, keeping both results in
' TestErrorMessage. Its completion handler turns the combined Boolean into DialogResult OK or
' Cancel and closes the form. A second worker checks the MYOB license and warns about expiry, and
' a timer animates the loading label.
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports Cyvorix.Framework.LicenseValidator

Public Class frmSplash
    ''' <summary>
    ''' Filled by the test worker on its background thread, so it is complete only after
    ''' bgwTestConfiguration_RunWorkerCompleted has run.
    ''' </summary>
    Private _TestErrorMessage As New BLL.Helper.TestErrorMessage
    Dim _Logger As log4net.ILog = Nothing

    ''' <summary>
    ''' Exposes both test results, so a caller can see why the splash ended with DialogResult
    ''' Cancel.
    ''' </summary>
    Public ReadOnly Property TestErrorMessage As BLL.Helper.TestErrorMessage
        Get
            Return _TestErrorMessage
        End Get
    End Property

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles Me.Load
        _Logger = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _Logger.DebugFormat("Splash screen loaded.")

        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        pgbLoading.Style = ProgressBarStyle.Marquee
        pgbLoading.MarqueeAnimationSpeed = 100


        'Check if Configuration file exists and is valid. If valid, start backgroud worker to test.

        If HasInitializeConfigurationFile() = True Then
            _Logger.Debug("Configuration file is valid")


            ' The Default configuration is loaded first because it records which configuration was
            ' used last. If that is another name, for example "Site2", then Site2 replaces it, its
            ' LastLoadedConfigName is set back to "Site2", and it is saved under its own
            ' ConfigName.
            BLL.Helper.Configuration = BLL.Helper.LoadConfiguration("Default", "")
            Dim tempLast As String = BLL.Helper.Configuration.LastLoadedConfigName
            If BLL.Helper.Configuration.LastLoadedConfigName Is Nothing Or BLL.Helper.Configuration.LastLoadedConfigName = "Default" Then
                BLL.Helper.Configuration.LastLoadedConfigName = "Default"
            Else
                BLL.Helper.Configuration = BLL.Helper.LoadConfiguration(BLL.Helper.Configuration.LastLoadedConfigName, "")
            End If
            BLL.Helper.Configuration.LastLoadedConfigName = tempLast
            BLL.Helper.SaveConfiguration(BLL.Helper.Configuration, BLL.Helper.Configuration.ConfigName)
            ' The tests run off the UI thread so the marquee keeps moving, and the result arrives
            ' in RunWorkerCompleted.
            bgwTestConfiguration.RunWorkerAsync()

        Else
            _Logger.Debug("Configuration file was not found or created. Closing application")
            ' Without a configuration the splash ends the application instead of returning a
            ' DialogResult.
            Application.Exit()
        End If

    End Sub


    Private Sub bgwTestConfiguration_DoWork(sender As Object,
                                            e As System.ComponentModel.DoWorkEventArgs) Handles bgwTestConfiguration.DoWork
        Dim isTestSuccessful As Boolean = True
        ' The result starts as True and each failing test can only set it to False, so one failure
        ' is enough to make it False.
        e.Result = True


        _Logger.Debug("Starting MYOB connection test...")

        ' Reloads the configuration saved during Load by its name and replaces the shared
        ' BLL.Helper.Configuration with this fresh copy.
        Dim configName As String = BLL.Helper.Configuration.LastLoadedConfigName
        Dim config As BLL.Configuration = BLL.Helper.LoadConfiguration(configName, "")
        BLL.Helper.Configuration = config

        _TestErrorMessage.MYOBTestResult = BLL.Helper.TestMYOBConfiguration(config, True)

        ' The test fails if there is an error text or the license is invalid. When both apply,
        ' only the error text is logged.
        If _TestErrorMessage.MYOBTestResult.ErrorMessage <> String.Empty OrElse Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid Then
            e.Result = False
            If _TestErrorMessage.MYOBTestResult.ErrorMessage <> String.Empty Then
                _Logger.DebugFormat("MYOB connection test failed: {0}", _TestErrorMessage.MYOBTestResult.ErrorMessage)
            ElseIf Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid Then
                _Logger.Debug("MYOB connection test failed: license is invalid")
            End If
        Else
            _Logger.Debug("MYOB connection test was successful")
        End If

        ' The VelriRen test runs even when the MYOB test failed, so TestErrorMessage holds both
        ' results for the caller.
        _TestErrorMessage.VelriRenErrorMessage = BLL.Helper.TestVelriRenConnection(config.VelriRenSite, config.VelriRenCompanyID, "1", config.VelriRenPublicAPIKey, config.VelriRenPrivateAPIKey, config.VelriRenAPIVersion)
        ' An empty string means the VelriRen connection succeeded.
        If _TestErrorMessage.VelriRenErrorMessage <> String.Empty Then
            e.Result = False
            _Logger.DebugFormat("VelriRen connection test failed: {0}", _TestErrorMessage.VelriRenErrorMessage)
        Else
            _Logger.Debug("VelriRen connection test was successful")
        End If

    End Sub

    Private Sub bgwTestConfiguration_RunWorkerCompleted(sender As Object,
                                                        e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTestConfiguration.RunWorkerCompleted

        ' AndAlso checks e.Error before e.Result is read, because reading Result on a worker that
        ' threw raises an exception. A worker exception therefore counts as failure.
        Dim checkConfigSuccess As Boolean = e.Error Is Nothing AndAlso Convert.ToBoolean(e.Result)
        tmeTestConfiguration.Enabled = False
        If checkConfigSuccess Then
            ' DialogResult is set before Close so the caller sees the outcome.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If

        pgbLoading.Style = ProgressBarStyle.Blocks
        Me.Close()

    End Sub


    Private Sub bgwCheckMyobLicense_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckMyobLicense.DoWork
        ' Short pause before the license lookup starts.
        System.Threading.Thread.Sleep(250)

        Dim config As BLL.Configuration = BLL.Helper.Configuration
        Dim myobNetConnectionService As New MYOBLive.MyobNetConnectionService

        Dim companyFile As MyobCompanyFile = BLL.Helper.RetrieveCompanyFile(config)

        Dim LibFile As MYOB.AccountRight.SDK.Contracts.CompanyFile = BLL.Helper.RetrieveLibraryFile(config, companyFile)
        Dim serialCode As String = BLL.Helper.GetMYOBLiveSerialNumber(companyFile, LibFile)

        Dim licenseValidator As MyobSerialLicenseValidatorMulti = BLL.Helper.CreateLicenseValidator()


        ' The serial passed to the validator is a fixed product prefix, then a comma, then the
        ' serial read from the company file.
        e.Result = licenseValidator.IsLicenseValid(New MyobSerialMulti("CWiseMyobLive," & serialCode), config)

    End Sub

    Private Sub bgwCheckMyobLicense_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCheckMyobLicense.RunWorkerCompleted

        ' If the license check threw, only a notification bar is shown, and no expiry message.
        If e.Error IsNot Nothing Then
            Dim NotificationBar As New Cyvorix.Framework.ImprovedDialog.NotificationBar
            With NotificationBar
                .Text = "Unable to check the validity of your license. Please contact Cyvorix Business Solutions to fix this."
                .Show(True)
            End With

        Else
            Dim result As LicenseValidationMultiEntity(Of MyobSerialMulti) = e.Result
            If Not result.IsValid Then
                Windows.Forms.MessageBox.Show(Me,
                                              String.Format("License Expired.{1}{1}Your Myob license with Cyvorix Business Solutions expired on {0:d}. Until you renew your license, the Myob Export functionality will be disabled. Please contact Cyvorix Business Solutions to renew your license.",
                                                              result.ExpiryDateUtc.ToLocalTime(), Environment.NewLine),
                                              Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Else
                Dim licenseLeftTimeSpan As TimeSpan = result.ExpiryDateUtc.Subtract(DateTime.UtcNow)
                ' Warns when less than 28 days remain. CInt rounds the remaining days, so 27.6
                ' days shows as 28, and 27.4 as 27.
                If licenseLeftTimeSpan.TotalDays < 28 Then
                    Windows.Forms.MessageBox.Show(Me, String.Format("License will expire in {0} day(s)." &
                                                                    "Please contact Cyvorix Business Solutions to renew your license.", CInt(result.ExpiryDateUtc.Subtract(DateTime.UtcNow).TotalDays)), Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
                End If
            End If

        End If

    End Sub


    ''' <summary>
    ''' Each tick adds one dot. When five dots appear in a row they collapse to one, so the trailing
    ''' dots go from one to four and start over.
    ''' </summary>
    Private Sub tmeTestConfiguration_Tick(sender As System.Object, e As System.EventArgs) Handles tmeTestConfiguration.Tick
        lblLoadingStatus.Text = lblLoadingStatus.Text & "."

        If lblLoadingStatus.Text.Contains(".....") Then
            lblLoadingStatus.Text = lblLoadingStatus.Text.Replace(".....", ".")
        End If

    End Sub

    ''' <summary>
    ''' Returns True if a configuration file is found or the user saves one in the configuration
    ''' form, and False if the user cancels.
    ''' </summary>
    Private Function HasInitializeConfigurationFile() As Boolean
        _Logger.Debug("Looking for the configuration file...")
        Dim configurationFileExists As Boolean = False

        'Check if configuration file exists.
        If BLL.Helper.CheckMYOBConfigurationFile(_Logger) Then
            _Logger.Debug("Configuration file found")
            configurationFileExists = True

        Else
            _Logger.Debug("Configuration file not found")
            'If not, load the configuration form

            Me.Hide()
            Using configForm As New frmConfiguration
                ' Only an OK result from the form counts as a saved configuration.
                configurationFileExists = configForm.ShowDialog() = Windows.Forms.DialogResult.OK
                configForm.Close()


                If configurationFileExists Then
                    _Logger.Debug("Configuration screen closed. Parameters were saved.")
                Else
                    _Logger.Debug("User cancelled configuration screen.")
                End If
            End Using
            _Logger.Debug("Configuration screen closed")
        End If

        Return configurationFileExists

    End Function


End Class
