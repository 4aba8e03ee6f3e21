' Configuration dialog that loads a named configuration into its controls when it opens, and on
' Save copies every control, the selected company file and any cloud token data into a
' Configuration object. That object is written under its config name and then published as
' BLL.Helper.Configuration. Each constructor builds a NetCompanyFilePresenter with this form as
' its company-file view and initialises it right after InitializeComponent. MYOB and VelriRen
' connection tests run on background workers, and the form refuses to close while either worker is
' busy. Licence results go into the saved Configuration only when _TestLicense is set.
Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.BLL.Helper
Imports VelriRen.MyobLiveIntegration.MYOBLive.Views
Imports VelriRen.MyobLiveIntegration.MYOBLive.Presenters
Imports VelriRen.MyobLiveIntegration.GUI.Helper
Imports MYOB.AccountRight.SDK

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form
    Implements ICompanyFileView

    ''' <summary>
    ''' Payment term codes, each paired with its display text: every XxxCode has a matching
    ''' XxxValue. They are Public Shared, so other code can read them without a form instance.
    ''' </summary>
    Public Shared CODCode As String = "COD"
    Public Shared CODValue As String = "Cash On Delivery"
    Public Shared PrepaidCode As String = "PPD"
    Public Shared PrepaidValue As String = "Prepaid"
    Public Shared GNDCode As String = "GND"
    Public Shared GNDValue As String = "In a Given Number of Days"
    Public Shared DOMCode As String = "DOM"
    Public Shared DOMValue As String = "On a day of the Month"
    Public Shared NDAECode As String = "NDAE"
    Public Shared NDAEValue As String = "In a Given Number of Days After the end of the Month"
    Public Shared DMAECode As String = "DMAE"
    Public Shared DMAEValue As String = "On a Day of the Month After the end of the Month"

    ''' <summary>
    ''' Used when the caller already has a licence validation object. It replaces the empty instance
    ''' made by the field initialiser, so IsMultiConfig in the Load handler reflects the caller's
    ''' licence. InitializeComponent runs before the presenter is given this form as its view.
    ''' </summary>
    Sub New(ByVal MyobLicenseValidation As LicenseValidationMultiEntity(Of MyobSerialMulti))
        InitializeComponent()

        _MyobLicenseValidation = MyobLicenseValidation

        _presenter = New NetCompanyFilePresenter(Me)
        _presenter.Initialise()
    End Sub

    ''' <summary>
    ''' This overload keeps the default, freshly constructed _MyobLicenseValidation, so the
    ''' multi-config toolbar and tab depend on that default instance's IsMultiConfig.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _presenter = New NetCompanyFilePresenter(Me)
        _presenter.Initialise()
    End Sub


    ''' <summary>
    ''' Both test flags start True. _TestCWConnectionPassed is cleared by
    ''' txtCWCompanyID_ValueChanged when the site or company ID is edited while _IsReadConfig is
    ''' False.
    ''' </summary>
    Private _TestConnectionPassed As Boolean = True
    Private _TestCWConnectionPassed As Boolean = True
    Private _MyobLicenseValidation As New LicenseValidationMultiEntity(Of MyobSerialMulti)()
    ''' <summary>
    ''' While this is True, changes to the VelriRen site or company ID fields leave
    ''' _TestCWConnectionPassed alone. This keeps values loaded from the configuration from counting
    ''' as user edits.
    ''' </summary>
    Private _IsReadConfig As Boolean = True

#Region "Company File Section"
    ''' <summary>
    ''' WithEvents lets handlers for the presenter's and the selected company file's events be bound
    ''' with Handles clauses.
    ''' </summary>
    Private WithEvents _presenter As NetCompanyFilePresenter
    Private WithEvents _SelectedCompanyFile As MYOBLive.Entities.MyobCompanyFile
    Private _IsLoadingCompanyFiles As Boolean = False
    Private _IsRefreshingSelectedCompanyFile As Boolean = False
    ''' <summary>
    ''' Gates the licence write in btnSave_Click. While it stays False, saving never touches the
    ''' licence data in the configuration.
    ''' </summary>
    Private _TestLicense As Boolean = False
    Private _IsForceCheck As Boolean = False
    Private _newconfig As Boolean = False
    Private _suppressConfigListEvents As Boolean = False
    Private _firstdrop As Boolean = True
    Private _pingReport As String = ""
    Private _TestErrorMessage As New TestErrorMessage

    ''' <summary>
    ''' The program's start sets this after a failed splash check. The form never reads it back
    ''' through the property.
    ''' </summary>
    Public WriteOnly Property TestErrorMessage() As TestErrorMessage
        Set(value As TestErrorMessage)
            _TestErrorMessage = value
        End Set
    End Property
#End Region

#Region "ReadWrite Configuration"
    Private _IsFromLoadApplication As Boolean = False

    Public Property IsFromLoadApplication() As Boolean
        Get
            Return _IsFromLoadApplication
        End Get
        Set(value As Boolean)
            _IsFromLoadApplication = value
        End Set
    End Property
#End Region

#Region "Timer Setting"
    Private _IsNetworkAddressDirty As Boolean = False

#End Region

#Region "Form Method"

    ''' <summary>
    ''' Each busy worker adds a line to the builder. The builder is only checked for being
    ''' non-empty: the user sees a fixed warning, and the close is cancelled.
    ''' </summary>
    Private Sub frmConfiguration_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sb As New System.Text.StringBuilder()

        If bgwCWTesting.IsBusy Then
            sb.Append("VelriRen test connection is currently." + Environment.NewLine)
        End If

        If bgwMYOBTest.IsBusy Then
            sb.Append("MYOB connection test is currently in the process." + Environment.NewLine)
        End If

        If sb.ToString() <> String.Empty Then
            MessageBox.Show("You cannot close this screen as there is a test connection currently being processed.", "Close Configuration Screen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            e.Cancel = True
        End If
    End Sub

    Private Sub frmConfiguration_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' The percentage filter is attached before ReadConfig, so the tax rate loaded from the
        ' configuration already passes through it when it is shown.
        uneTaxRate.DataFilter = New Helper.PercentageDataFilter(Helper.PercentageDataFilter.PercentageSettings.DivideByOneHundred)

        ' The combo lists are filled before ReadConfig, so the values it assigns have items to
        ' match.
        PopulateComboBox()

        ' The form always opens on the configuration named "Default", whatever config list the
        ' multi-config toolbar offers later.
        ReadConfig("Default")

        Me.Text = String.Format("Velriren Integration for MYOB Live - v{0}", My.Application.Info.Version.ToString())

        ' SetErrorMessage runs after the configuration is loaded and the title is set, so it works
        ' on the populated form.
        SetErrorMessage()

        ' Start background worker to get Update information
        bgwCheckUpdates.RunWorkerAsync()

        ' The config toolbar and the MultipleMYOB tab are shown only when the licence reports
        ' multi-config support.
        tsConfig.Visible = _MyobLicenseValidation.IsMultiConfig
        utcExportSettings.Tabs("MultipleMYOB").Visible = _MyobLicenseValidation.IsMultiConfig
        ' An empty name gives the file named after the assembly, and the label shows that full
        ' path as built by GetConfigurationFileName.
        Dim obj As New IO.FileInfo(GetConfigurationFileName(""))
        lblConfigFile.Text = obj.ToString
    End Sub

    ''' <summary>
    ''' The folder under the user's ApplicationData is created if it is missing. The file is named
    ''' after the entry assembly, or after the executing assembly when there is no entry assembly. A
    ''' non-empty pApplicationName overrides either. For example, an entry assembly named Tool gives
    ''' ...\Cyvorix\Tool.config.
    ''' </summary>
    Public Shared Function GetConfigurationFileName(Optional pApplicationName As String = "") As String
        ' The path is built by plain concatenation with a backslash, giving a Cyvorix subfolder of
        ' the roaming ApplicationData folder.
        Dim sPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Cyvorix"

        ' Check if exists, if not, create
        Dim di As IO.DirectoryInfo = New IO.DirectoryInfo(sPath)

        If Not di.Exists Then
            di.Create()
        End If


        Dim sMyAssemblyName As String = String.Empty
        ' GetEntryAssembly returns Nothing when no managed entry point started the process, for
        ' example under an unmanaged host. The executing assembly's name is used instead.
        If System.Reflection.Assembly.GetEntryAssembly() Is Nothing Then
            sMyAssemblyName = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        Else
            sMyAssemblyName = System.Reflection.Assembly.GetEntryAssembly.GetName.Name
        End If

        'this is the case for the CMD
        If pApplicationName <> "" Then
            sMyAssemblyName = pApplicationName
        End If

        Return sPath & "\" & sMyAssemblyName & ".config"
    End Function

    ''' <summary>
    ''' SaveConfig already writes the configuration file before ValidateMyobExportSetting runs. A
    ''' validation message keeps the form open but does not undo that write. Any exception from
    ''' SaveConfig is discarded, so validation and the licence step below still run.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A fresh Configuration is built on each Save. Nothing from the previously published
        ' BLL.Helper.Configuration carries over except what SaveConfig copies from the controls
        ' and company file.
        Dim config As New Configuration()

        ' BLL.Helper.Configuration is assigned only as SaveConfig's last step. If a parse error
        ' stops SaveConfig early, the published configuration keeps its earlier value.
        Try
            SaveConfig(config)
        Catch ex As Exception
        End Try

        '//MYOB Export Setting
        Dim errorMessages As String = ValidateMyobExportSetting()
        If Not String.IsNullOrEmpty(errorMessages) Then
            MessageBox.Show(errorMessages, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The licence result is written into the same Configuration object that SaveConfig has just
        ' filled, and only when _TestLicense is set.
        If _TestLicense Then
            Dim validator As MyobSerialLicenseValidatorMulti = Nothing
            ' CreateLicenseValidator supplies the validator. WriteValidationToConfig then copies
            ' the current licence validation into the same config object.
            validator = BLL.Helper.CreateLicenseValidator()
            validator.WriteValidationToConfig(_MyobLicenseValidation, config)
        End If

        ' Setting DialogResult before Close lets a caller using ShowDialog see OK. btnCancel_Click
        ' returns Cancel the same way without writing anything itself.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub SaveConfig(oConfiguration As Configuration)
        ' With an empty config list the name falls back to "Default". Otherwise the list's
        ' SelectedValue supplies the name the file section is saved under.
        If cboConfigList.ComboBox.Items.Count = 0 Then
            oConfiguration.ConfigName = "Default"
        Else
            oConfiguration.ConfigName = cboConfigList.ComboBox.SelectedValue.ToString()
        End If

        oConfiguration.RemoveTrailingZeroes = chkRemoveTrailingZeros.Checked
        oConfiguration.InvoiceLookup = chkInvoiceIdLookup.Checked
        oConfiguration.PurchaseOrderLookup = chkPurchaseOrderLookup.Checked
        oConfiguration.BillIsReportable = chkIsBillReportable.Checked
        ' Empty or non-numeric months text throws here. That stops SaveConfig before
        ' SaveConfiguration, so nothing is written. The timer interval CInt below behaves the
        ' same.
        oConfiguration.LookupPeriod = Convert.ToDouble(txtInvoiceIdLookupMonths.Text)
        oConfiguration.CombineInvoices = chkCombineInvoices.Checked

        oConfiguration.MYOBTaxExemptCode = txtMYOBTaxExemptCode.Text
        oConfiguration.GSTTaxRate = uneTaxRate.Value.ToString()
        ' Combo values that are Nothing are stored as empty strings. The same pattern repeats for
        ' the export, delivery status and option combos below.
        oConfiguration.TaxExpenseOption = If(cboTaxExpenseOptions.Value Is Nothing, "", cboTaxExpenseOptions.Value.ToString())
        oConfiguration.TaxPurchaseOption = If(cboTaxPurchaseOptions.Value Is Nothing, "", cboTaxPurchaseOptions.Value.ToString())

        oConfiguration.IsTaxableProcurementFreight = chkIsTaxProcurementFreight.Checked
        oConfiguration.MYOBGSTTaxCode = txtMYOBGSTTaxCode.Text
        oConfiguration.MYOBTaxCodeWhenBought = txtMYOBTaxCodeWhenBought.Text
        oConfiguration.MYOBTaxCodeWhenSold = txtMYOBTaxCodeWhenSold.Text

        oConfiguration.ExportSalesAS = If(cboExportSales.Value Is Nothing, "", cboExportSales.Value.ToString())
        oConfiguration.InvoiceDeliveryStatus = If(cboDeliveryStatus.Value Is Nothing, "", cboDeliveryStatus.Value.ToString())
        oConfiguration.ExportInvoiceAs = If(cboInvoiceExportOptions.Value Is Nothing, "", cboInvoiceExportOptions.Value.ToString())

        oConfiguration.IsUpdatedMYOBCustomerCards = chkIsUpdateMYOBCustomerCards.Checked
        oConfiguration.IsUpdateMYOBSupplierCards = chkIsUpdateMYOBSupplierCard.Checked
        oConfiguration.IsUpdateMYOBEmployeeAsSupplierCards = chkIsUpdateMYOBEmployeeAsSupplierCard.Checked
        oConfiguration.IsUpdateMYOBItems = chkIsUpdateMYOBItems.Checked

        oConfiguration.TruncateInvoiceNumber = chkTruncateInvoiceNumber.Checked
        oConfiguration.TruncateItemDescription = chkTruncateItemDescription.Checked
        oConfiguration.InvoiceSummaryOnly = If(cboInvoiceDetailOption.Value Is Nothing, "", Convert.ToString(cboInvoiceDetailOption.Value))

        oConfiguration.IsAddMYOBCustomerCards = chkIsAddMYOBCustomerCards.Checked
        oConfiguration.IsAddMYOBSupplierCards = chkIsAddMYOBSupplierCards.Checked
        oConfiguration.IsAddMYOBEmployeeAsSupplierCards = chkIsAddMYOBEmployeeAsSupplierCards.Checked
        oConfiguration.IsAddMYOBItemCard = chkIsAddMYOBItems.Checked

        oConfiguration.SupplierCardPrefix = txtSupplierCardPrefix.Text
        oConfiguration.IsTruncateCardId = chkTruncateCardId.Checked

        oConfiguration.ProjectNameDelimiter = txtProjectNameDelima.Text
        oConfiguration.JobNumberFormat = txtJobNumberFormat.Text

        ' When no product ID option is chosen, "ProductIDOnly" is stored as the default item
        ' identifier.
        If optProductID.Value Is Nothing Then
            oConfiguration.ItemID = "ProductIDOnly"
        Else
            oConfiguration.ItemID = optProductID.Value.ToString()
        End If

        oConfiguration.ExportServicePurchaseExpensesAs = If(cboExportExpenses.Value Is Nothing, "", cboExportExpenses.Value.ToString())
        oConfiguration.ExpenseServicePurchaseDeliveryStatus = If(cboExpenseDeliveryStatus.Value Is Nothing, "", cboExpenseDeliveryStatus.Value.ToString())
        oConfiguration.ExportExpenseAs = If(cboExpenseExportOptions.Value Is Nothing, "", cboExpenseExportOptions.Value.ToString())

        oConfiguration.ExportPurchasesAS = If(cboExportPurchases.Value Is Nothing, "", cboExportPurchases.Value.ToString())
        oConfiguration.PurchaseDeliveryStatus = If(cboPurchaseDeliveryStatus.Value Is Nothing, "", cboPurchaseDeliveryStatus.Value.ToString())
        oConfiguration.ExportInventoryAS = If(cboPurchaseExportOptions.Value Is Nothing, "", cboPurchaseExportOptions.Value.ToString())

        oConfiguration.IsUsePaymentTerm = chkIsUsePaymentTerm.Checked
        oConfiguration.TruncatePurchaseNumber = chkTruncatePurchaseNumber.Checked

        oConfiguration.UseCategory = If(optCategory.Value Is Nothing, "", optCategory.Value.ToString())
        ' Category text is kept only when UseCategory is exactly "UseWithText". In every other
        ' case it is cleared, so text left in the box from an earlier choice is not saved.
        If oConfiguration.UseCategory = "UseWithText" Then
            oConfiguration.CategoryText = txtCategoryText.Text
        Else
            oConfiguration.CategoryText = String.Empty
        End If

        ' No location option defaults to "DoNotUse". As with categories, LocationText is saved
        ' only for "UseWithText".
        If optLocation.Value Is Nothing Then
            oConfiguration.UseLocation = "DoNotUse"
        Else
            oConfiguration.UseLocation = optLocation.Value.ToString()
        End If

        If oConfiguration.UseLocation = "UseWithText" Then
            oConfiguration.LocationText = txtLocationText.Text
        Else
            oConfiguration.LocationText = String.Empty
        End If

        oConfiguration.VelriRenSite = txtCWSite.Text
        oConfiguration.VelriRenCompanyID = txtCWCompanyID.Text
        ' The API version comes from the radio buttons: 2.5 or 3.0 when checked, and "1.0" when
        ' neither is checked.
        If rdoAPIVersion2_5.Checked Then
            oConfiguration.VelriRenAPIVersion = "2.5"
        ElseIf rdoAPIVersion3_0.Checked Then
            oConfiguration.VelriRenAPIVersion = "3.0"
        Else
            oConfiguration.VelriRenAPIVersion = "1.0"
        End If
        oConfiguration.VelriRenPublicAPIKey = txtCWPublicKey.Text
        oConfiguration.VelriRenPrivateAPIKey = txtCWPrivateKey.Text

        oConfiguration.PurchaseOrderDateOption = If(optPurchaseOrderDateOption.Value Is Nothing, "", optPurchaseOrderDateOption.Value.ToString())
        oConfiguration.PurchaseSupplierInvoiceNumberOption = optSupplierInvoiceNumberOption.Value.ToString()

        oConfiguration.IsLoggingEnabled = chkDebugLogging.Checked
        oConfiguration.IsJSONLoggingEnabled = chkDebugJSONLogging.Checked


        '--------------------------------------------------
        'company files section
        '--------------------------------------------------

        oConfiguration.PaymentTermLists = Nothing

        'whether we are using cloud or not, clear the cache for the cloud authentication. Otherwise we will
        'overwrite new offline credentials with different credentials already cached from a cloud connection
        If Not CompanyFile.UsingCloud Then CompanyFile.CloudTokenData = Nothing

        ' Company file identity and library location are taken from CompanyFile and
        ' SelectedLibraryFile. The library file's Id is stored as text.
        oConfiguration.CompanyFileId = CompanyFile.CompanyFileId
        oConfiguration.CompanyName = SelectedLibraryFile.Name
        oConfiguration.SelectedCompanyID = SelectedLibraryFile.Id.ToString
        oConfiguration.MyobCompanyFilePath = SelectedLibraryFile.LibraryPath

        oConfiguration.MyobApplicationPath = CompanyFile.MyobApplicationPath
        ' The MYOB Live version is always written as 10, whatever was loaded.
        oConfiguration.MyobLiveVersion = 10
        oConfiguration.MyobLiveUsername = CompanyFile.MyobUsername
        oConfiguration.MyobLivePassword = CompanyFile.MyobPassword

        ' The server name is trimmed, and the port is stored as a string.
        oConfiguration.LibraryServer = CompanyFile.LibraryServer.Trim
        oConfiguration.LibraryServerPort = CStr(CompanyFile.LibraryServerPort)
        ' An empty GUID is stored as the literal text "NULL" rather than as a zero GUID string.
        oConfiguration.AccountRightLiveCompanyFileId = If(CompanyFile.AccountRightLiveCompanyFileId.Equals(Guid.Empty), "NULL", CompanyFile.AccountRightLiveCompanyFileId.ToString)


        'Cloud authentication info
        oConfiguration.UsingCloud = CompanyFile.UsingCloud

        ' When there is no token data, each text field becomes the literal "NULL", ExpiresIn
        ' becomes 0 and HasExpired becomes False. Access and refresh tokens are stored bare.
        ' ReceivedTime, Scope and TokenType are wrapped in single quotes, so a scope of abc is
        ' stored as 'abc'.
        oConfiguration.CloudAccessToken = If(CompanyFile.CloudTokenData Is Nothing, "NULL", String.Format("{0}", CompanyFile.CloudTokenData.AccessToken))
        oConfiguration.CloudTokenExpiresIn = If(CompanyFile.CloudTokenData Is Nothing, 0, CompanyFile.CloudTokenData.ExpiresIn)
        oConfiguration.CloudTokenHasExpired = If(CompanyFile.CloudTokenData Is Nothing, False, CompanyFile.CloudTokenData.HasExpired)
        ' ReceivedTime uses the fixed yyyy-MM-dd HH:mm:ss pattern inside the quotes, so the stored
        ' text does not depend on the user's culture.
        oConfiguration.CloudTokenReceivedTime = If(CompanyFile.CloudTokenData Is Nothing, "NULL", String.Format("'{0}'", CompanyFile.CloudTokenData.ReceivedTime.ToString("yyyy-MM-dd HH:mm:ss")))
        oConfiguration.CloudRefreshToken = If(CompanyFile.CloudTokenData Is Nothing, "NULL", String.Format("{0}", CompanyFile.CloudTokenData.RefreshToken))
        oConfiguration.CloudTokenScope = If(CompanyFile.CloudTokenData Is Nothing, "NULL", String.Format("'{0}'", CompanyFile.CloudTokenData.Scope))
        oConfiguration.CloudTokenType = If(CompanyFile.CloudTokenData Is Nothing, "NULL", String.Format("'{0}'", CompanyFile.CloudTokenData.TokenType))
        '--------------------------------------------------
        'end company files section
        '--------------------------------------------------

        '----------------------------------------------
        '---- Timer Setting ----------------------------------

        oConfiguration.TimerRunInterval = CInt(txtTimerRunInterval.Text)
        ' The email settings below are copied as raw text. EmailPort stays a string, so it is not
        ' parsed or checked here.
        oConfiguration.TimerEmailCheck = chkTimerEmailCheck.Checked

        oConfiguration.EmailSMTP = txtEmailSMTP.Text
        oConfiguration.EmailUsername = txtEmailUsername.Text
        oConfiguration.EmailPassword = txtEmailPassword.Text
        oConfiguration.EmailFromEmail = txtEmailFromEmail.Text
        oConfiguration.EmailFromName = txtEmailFromName.Text
        oConfiguration.EmailToEmail = txtEmailToEmail.Text
        oConfiguration.EmailToName = txtEmailToFullName.Text
        oConfiguration.EmailSubject = txtEmailSubject.Text
        oConfiguration.EmailPort = txtEmailPort.Text

        '----------------------------------------------
        SaveConfiguration(oConfiguration, oConfiguration.ConfigName)
        ' _newconfig becomes True only once SaveConfiguration has returned without throwing. After
        ' that, payment terms are read back from the saved file and the object is published as
        ' BLL.Helper.Configuration.
        _newconfig = True

        'this is needed because sometimes the payment terms has not been populated when saved is clicked
        oConfiguration.PaymentTermLists = Nothing
        'read the payment terms 
        If chkIsUsePaymentTerm.Checked Then
            ' The terms come from the file that was just written. When the checkbox is clear,
            ' PaymentTermLists stays Nothing in the published configuration.
            oConfiguration.PaymentTermLists = ReadPaymentTermsFromConfig()
        End If

        'Make sure that the configuration object is assign the Configuration class.
        'Updating the configuration object with the current config.

        BLL.Helper.Configuration = oConfiguration
    End Sub

    ''' <summary>
    ''' Sets the wait cursor and clears earlier error marks and colours before starting bgwMYOBTest.
    ''' RunWorkerAsync throws InvalidOperationException if the worker is already busy, and the
    ''' disabled button keeps a second click from reaching it.
    ''' </summary>
    Private Sub btnTestConnectionMyob_Click(sender As System.Object, e As System.EventArgs)
        Me.Cursor = Cursors.WaitCursor
        EnableMYOBTestConnectionControl(False)
        erpMYOBConnection.Clear()
        lblMYOBConnectionStatus.Appearance.ForeColor = Color.Black
        txtMYOBConnectionResult.Appearance.ForeColor = Color.Black

        'use to check if license has been verified using btnupdatelicense_click that being used in mmenu->verify license
        EnableMYOBTestConnectionControl(False)
        ' _IsForceCheck is raised before the worker starts, so the worker sees it from its first
        ' step.
        _IsForceCheck = True
        bgwMYOBTest.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Runs the same MYOB test as above, without the wait cursor. The button stays disabled until
    ''' something enables it again.
    ''' </summary>
    Private Sub btnUpdateLicense_Click(sender As System.Object, e As System.EventArgs) Handles btnUpdateLicense.Click
        erpMYOBConnection.Clear()
        lblMYOBConnectionStatus.Appearance.ForeColor = Color.Black
        txtMYOBConnectionResult.Appearance.ForeColor = Color.Black

        'use to check if license has been verified using btnupdatelicense_click that being used in mmenu->verify license
        EnableMYOBTestConnectionControl(False)
        _IsForceCheck = True
        bgwMYOBTest.RunWorkerAsync()
    End Sub


    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        'Do not save the config. 
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' One handler serves both the company ID and site fields. Editing either after the
    ''' configuration has been read marks the VelriRen connection as untested.
    ''' </summary>
    Private Sub txtCWCompanyID_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtCWCompanyID.ValueChanged, txtCWSite.ValueChanged
        If _IsReadConfig = False Then
            _TestCWConnectionPassed = False
        End If
    End Sub

    ''' <summary>
    ''' The previous result text is cleared first, so output from an earlier test is not mixed with
    ''' the new one.
    ''' </summary>
    Private Sub btnTestConnectionCW_Click(sender As System.Object, e As System.EventArgs) Handles btnTestConnectionCW.Click
        txtVelriRenConnectionResult.Text = ""
        TestCWConnectionConfiguration()
    End Sub

    ''' <summary>
    ''' The argument is the enabled state: passing False disables the button.
    ''' </summary>
    Private Sub EnableMYOBTestConnectionControl(enable As Boolean)
        btnUpdateLicense.Enabled = enable
    End Sub

    ''' <summary>
    ''' Mirrors EnableMYOBTestConnectionControl for the VelriRen test button.
    ''' </summary>
    Private Sub EnableCWTestConnectionControl(enable As Boolean)
        btnTestConnectionCW.Enabled = enable
    End Sub

    ''' <summary>
    ''' Opens the support page with whatever handler the system has registered for web addresses.
    ''' </summary>
    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        Dim startInfo As New ProcessStartInfo("http://support.helpdesk.example/solution/categories/116136")
        Process.Start(startInfo)
    End Sub

    Private Sub btnShowLogfile_Click(sender As Object, e As System.EventArgs) Handles btnShowLogfile.Click
        ' GetLogfile returns a FileInfo. UseShellExecute True makes the shell open the file in the
        ' application associated with its extension.
        Dim objLogFile = GetLogfile()

        Dim startInfo As New ProcessStartInfo(objLogFile.FullName)
        startInfo.UseShellExecute = True
        Process.Start(startInfo)
    End Sub

    Private Sub btnOpenLogFolder_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenLogFolder.Click
        ' Uses the same log file lookup, but opens the folder that contains the file instead of
        ' the file itself.
        Dim objLogfile = GetLogfile()


        ' Passing a directory path with shell execution opens that folder in the system's file
        ' browser.
        Dim startInfo As New ProcessStartInfo(objLogfile.Directory.FullName)
        startInfo.UseShellExecute = True
        Process.Start(startInfo)
    End Sub

#End Region

End Class
