' Ensures a configuration exists, loads it into the shared Configuration, and tests the
' connections on a background worker before closing with a DialogResult that tells the caller
' whether startup may continue. Load runs HasInitializeConfigurationFile, which may show the
' configuration dialog, and exits the application if no configuration results. The test worker
' stores each outcome in the TestErrorMessage object exposed by the read-only property and sets
' its result to False if either test fails. RunWorkerCompleted turns that result into OK or Cancel
' and closes the form. A second worker reads the company file serial number and validates a
' license, and its completion handler reports errors or an expiry that is past or near.
Imports VelriRen.MyobIntegration.BLL.Helper
Imports log4net

Public Class frmSplash

#Region "Member Variables"
    'Error handling

    Private _TestErrorMessage As New TestErrorMessage
    Private _Logger As ILog = Nothing

#End Region

#Region "Properties"

    ''' <summary>
    ''' After the form closes with Cancel, the caller can read which test failed and why, because
    ''' the DoWork handler fills this object.
    ''' </summary>
    Public ReadOnly Property TestErrorMessage() As TestErrorMessage
        Get
            Return _TestErrorMessage
        End Get
    End Property

#End Region

#Region "Form Events"

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must come first: HasInitializeConfigurationFile and the worker handlers all log
        ' through _Logger, which is Nothing until this line runs.
        _Logger = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _Logger.DebugFormat("Splash screen loaded.")

        lblVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString())

        'Set loading progress bar.
        pgbLoading.Style = ProgressBarStyle.Marquee
        ' Marquee animates without a known percentage. RunWorkerCompleted switches the bar back to
        ' Blocks.
        pgbLoading.MarqueeAnimationSpeed = 100

        'Initialize configuration file and call
        If HasInitializeConfigurationFile() Then
            'Testing configuration file OK, loading value in config file
            _Logger.Debug("Configuration file is valid")

            ' The test worker reads the shared Configuration from its own thread, so it must be
            ' assigned before RunWorkerAsync starts.
            Configuration = LoadConfiguration("")
            SaveConfiguration(Configuration)

            'Start Testing configuration
            bgwTestConfiguration.RunWorkerAsync()

        Else
            'No loading and no config file, close the application
            _Logger.Debug("Configuration file was not found or created. Closing application")
            ' No worker starts on this path, so no DialogResult is set by RunWorkerCompleted.
            Application.Exit()
        End If

    End Sub

#End Region

#Region "Background Worker Events"

    Private Sub bgwTestConfiguration_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTestConfiguration.DoWork

        Dim errorFound As Boolean = True
        ' The text reaches ProgressChanged on the UI thread, which puts it in the status label;
        ' the timer then appends dots to it.
        bgwTestConfiguration.ReportProgress(10, "Loading ...")

        'BgwTestConfiguration return a result of true, if result is false, there was an eror
        e.Result = True

        'Test My Myob Connection
        _Logger.Debug("Starting MYOB connection test...")
        ' The result is written from the worker thread. The caller should read it only after
        ' RunWorkerCompleted.
        _TestErrorMessage.MYOBTestResult = TestMYOBConfiguration(Configuration, False)

        'Check further initialization possibilities
        If _
            Not _TestErrorMessage.MYOBTestResult.ErrorMessage = String.Empty OrElse
                Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid Then

            ' A MYOB failure does not stop the VelriRen test, so the caller gets both results
            ' in TestErrorMessage.
            e.Result = False

            ' A non-empty ErrorMessage takes precedence in the log. If there is both an error and
            ' an invalid license, only the error is logged.
            If Not (_TestErrorMessage.MYOBTestResult.ErrorMessage = String.Empty) Then
                _Logger.DebugFormat("MYOB connection test failed: {0}", _TestErrorMessage.MYOBTestResult.ErrorMessage)
            ElseIf Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid() Then
                _Logger.Debug("MYOB connection test failed: license is invalid")
            End If
        Else
            _Logger.Debug("MYOB connection test was successful")
        End If

        'Test My VelriRen Connection
        _TestErrorMessage.VelriRenErrorMessage = TestVelriRenConnection(
            Configuration.VelriRenUserName, Configuration.VelriRenPassword,
            Configuration.VelriRenSite, Configuration.VelriRenCompanyID, "1",
            Configuration.VelriRenPublicAPIKey, Configuration.VelriRenPrivateAPIKey, Configuration.VelriRenAPIVersion)

        'Check further initialization possibilities
        If Not _TestErrorMessage.VelriRenErrorMessage = String.Empty Then
            e.Result = False
            _Logger.DebugFormat("VelriRen connection test failed: {0}", _TestErrorMessage.VelriRenErrorMessage)
        Else
            _Logger.Debug("VelriRen connection test was successful")
        End If

    End Sub

    Private Sub bgwTestConfiguration_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwTestConfiguration.ProgressChanged
        ' Only strings are posted as UserState by ReportProgress in this file.
        Dim strText As String = CType(e.UserState, String)
        lblLoadingStatus.Text = strText

    End Sub

    Private Sub bgwTestConfiguration_RunWorkerCompleted(ByVal sender As Object, _
                                                        ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTestConfiguration.RunWorkerCompleted
        ' When DoWork throws, e.Error is set and reading e.Result would throw. AndAlso skips
        ' Result in that case, so the outcome is Cancel.
        Dim boolValidConfiguration As Boolean = e.Error Is Nothing AndAlso Convert.ToBoolean(e.Result)
        ' Stops the dot animation so the label no longer changes while the form closes.
        tmeTestConfiguration.Enabled = False

        'Decides what to do with the application
        If boolValidConfiguration Then
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If

        pgbLoading.Style = ProgressBarStyle.Blocks
        Me.Close()

    End Sub

    ''' <summary>
    ''' The pause runs on the worker thread, so the form can paint before the company file is
    ''' opened.
    ''' </summary>
    Private Sub bgwCheckMyobLicense_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckMyobLicense.DoWork
        ' Allow the user interface to be drawn.
        System.Threading.Thread.Sleep(250)

        Dim config As BLL.Configuration = BLL.Helper.Configuration
        Dim myobProperties = BLL.Helper.GetMyobReadConnectionPropertiesFromConfiguration(config)

        Dim serialNumber As String
        ' Using disposes the connection even if Open or the serial read throws. Such an exception
        ' reaches RunWorkerCompleted as e.Error.
        Using myobCompanyFileConnection As New Cyvorix.Framework.MyobDb.Connection.MyobFileConnection(
            myobProperties)
            myobCompanyFileConnection.Open()
            serialNumber = myobCompanyFileConnection.CompanyFileInfo.SerialNumber
        End Using


        Dim licenseValidator = BLL.Helper.CreateLicenseValidator

        Dim licenseString As String = String.Empty

        'This means there is a very old version of MYOB not supoorting the serial number. In that case, pass in the developer's premium license.
        If String.IsNullOrEmpty(serialNumber) Then
            licenseString = "CWise,DEVELOPER_SERIAL_PLACEHOLDER"
        Else
            ' The serial is appended after the fixed prefix and a comma. For example, serial 123
            ' gives the prefix followed by ",123".
            licenseString = "CWise," & serialNumber
        End If

        ' The completion handler casts this result to LicenseValidationEntity(Of MyobSerial).
        e.Result = licenseValidator.IsLicenseValid(New Cyvorix.Framework.LicenseValidator.MyobSerial(licenseString))

    End Sub

    Private Sub bgwCheckMyobLicense_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCheckMyobLicense.RunWorkerCompleted
        ' Any exception in DoWork, from opening the file through validation, lands here and shows
        ' a notification instead of a license message.
        If Not e.Error Is Nothing Then
            ' Show popup with error message about being unable to check for license validity.
            Dim notificationBar As New Cyvorix.Framework.ImprovedDialog.NotificationBar
            notificationBar.Text =
                "Unable to check the validity of your license. Please contact Cyvorix Business Solutions to fix this."
            notificationBar.Show(True)
        Else

            Dim licenseValidationEntity As Cyvorix.Framework.LicenseValidator.LicenseValidationEntity(Of _
                Cyvorix.Framework.LicenseValidator.MyobSerial) = CType(e.Result,
                            Cyvorix.Framework.LicenseValidator.LicenseValidationEntity(Of
                            Cyvorix.Framework.LicenseValidator.MyobSerial))

            ' An invalid license gets the expired message. Only a valid one goes on to the
            ' near-expiry check.
            If Not (licenseValidationEntity.IsValid) Then
                MessageBox.Show(
                    Me,
                    String.Format(
                        "License Expired.{1}{1}Your Myob license with Cyvorix Business Solutions expired on {0:d}. Until you renew your license, the Myob Export functionality will be disabled. Please contact Cyvorix Business Solutions to renew your license.",
                        licenseValidationEntity.ExpiryDateUtc.ToLocalTime(), Environment.NewLine), Me.Text,
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Else
                ' For example, expiry 10.4 days from now gives TotalDays 10.4, which is under 28,
                ' so a warning shows. CInt rounds to 10, and CInt uses banker's rounding, so 10.5
                ' also becomes 10.
                Dim timeSpanToExpire As TimeSpan = licenseValidationEntity.ExpiryDateUtc.Subtract(DateTime.UtcNow)
                If (timeSpanToExpire.TotalDays < 28) Then
                    MessageBox.Show(
                        Me,
                        String.Format(
                            "License will expire in {0} day(s)." &
                            "Please contact Cyvorix Business Solutions to renew your license.",
                            CInt(licenseValidationEntity.ExpiryDateUtc.Subtract(DateTime.UtcNow).TotalDays)),
                        Me.Text,
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If
            End If
        End If
    End Sub

#End Region


#Region "Timer Event"

    Private Sub tmeTestConfiguration_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmeTestConfiguration.Tick
        ' Starting from "Loading ...", one tick gives four dots and the next gives five, which is
        ' replaced by one, giving "Loading ." The cycle then repeats.
        lblLoadingStatus.Text = lblLoadingStatus.Text & "."
        If (lblLoadingStatus.Text.Contains(".....")) Then
            lblLoadingStatus.Text = lblLoadingStatus.Text.Replace(".....", ".")
        End If
    End Sub

#End Region

#Region "Methods"

    Private Function HasInitializeConfigurationFile() As Boolean
        _Logger.Debug("Looking for the configuration file...")
        Dim isConfigFileInitialized As Boolean = False

        ' True means a configuration file already exists and is accepted, so no dialog is shown.
        If BLL.Helper.CheckMYOBConfigurationFile(_Logger) Then
            'If the configuration exist and is valid.
            _Logger.Debug("Configuration file found")
            isConfigFileInitialized = True
        Else
            'The configuration doest not exist, create it
            _Logger.Debug("Configuration file not found")

            'Hide the background form when showing config
            Hide()
            Using configForm As New frmConfiguration
                'Initialize configuration file if does
                isConfigFileInitialized = (configForm.ShowDialog() = DialogResult.OK)

                'All configuration file was initialized and saved
                configForm.Close()

                If isConfigFileInitialized Then
                    _Logger.Debug("Configuration screen closed. Parameters were saved.")
                Else
                    _Logger.Debug("User cancelled configuration screen.")
                End If
            End Using

            _Logger.Debug("Configuration screen closed")
        End If

        Return isConfigFileInitialized
    End Function

#End Region

End Class
