' Loads a named configuration into the form's controls and into the shared CompanyFile object,
' fills the option combos, validates and tests the PSA connection, shows connection errors and
' runs the software-update prompts. PopulateComboBox adds value/text pairs to the combos, and
' ReadConfig later assigns stored values to them through .Value. The PSA test has three stages.
' ValidateVelriRenConfiguration checks the required fields, TestCWConnectionConfiguration prepares
' the UI and starts bgwCWTesting, and bgwCWTesting_DoWork reads the controls on the UI thread,
' calls the helper and sets _TestCWConnectionPassed from whether the result text is empty.
' SetErrorMessage reports results held in _TestErrorMessage only when the form was opened from
' application load.
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.MYOBLive.Views
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports VelriRen.MyobLiveIntegration.MYOBLive.Presenters
Imports Infragistics.Win.UltraWinGrid
Imports System.Text
Imports MYOB.AccountRight.SDK
Imports MYOB.AccountRight.SDK.Configuration
Imports System.Configuration
Imports VelriRen.MyobLiveIntegration.BLL.Enums
Imports Cyvorix.Framework.ImprovedDialog
Imports Infragistics.Win
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports VelriRen.MyobLiveIntegration.MYOBLive.Users
Imports System.ComponentModel
Imports System.Threading
Imports Cyvorix.LicenseValidator
Imports System.Data.SqlClient
Imports Cyvorix.Framework.ProgressProxy

Partial Public Class frmConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies one stored configuration into the controls and into CompanyFile. The tail after the
    ''' If runs in both branches, so when no configuration file exists the port checkbox, tooltip
    ''' and logoff button are set from a new, unloaded Configuration object.
    ''' </summary>
    Private Sub ReadConfig(Optional ByVal configname As String = "Default")
        Dim configuration As BLL.Configuration = New BLL.Configuration()

        ' Only a present configuration file leads to Helper.LoadConfiguration. Otherwise the
        ' status label is cleared and both connection-passed flags are reset, so no earlier test
        ' result carries over.
        If Helper.CheckMYOBConfigurationFile Then
            configuration = Helper.LoadConfiguration(configname, "")
            chkRemoveTrailingZeros.Checked = configuration.RemoveTrailingZeroes
            chkInvoiceIdLookup.Checked = configuration.InvoiceLookup
            chkCombineInvoices.Checked = configuration.CombineInvoices
            ' Added PurchaseOrderLookup
            chkPurchaseOrderLookup.Checked = configuration.PurchaseOrderLookup
            chkIsBillReportable.Checked = configuration.BillIsReportable

            txtInvoiceIdLookupMonths.Text = configuration.LookupPeriod.ToString
            txtMYOBTaxExemptCode.Text = configuration.MYOBTaxExemptCode
            uneTaxRate.Value = Convert.ToDecimal(configuration.GSTTaxRate)
            cboTaxExpenseOptions.Value = configuration.TaxExpenseOption
            cboTaxPurchaseOptions.Value = configuration.TaxPurchaseOption
            txtMYOBGSTTaxCode.Text = configuration.MYOBGSTTaxCode
            txtMYOBTaxCodeWhenBought.Text = configuration.MYOBTaxCodeWhenBought
            txtMYOBTaxCodeWhenSold.Text = configuration.MYOBTaxCodeWhenSold
            cboExportSales.Value = configuration.ExportSalesAS
            cboDeliveryStatus.Value = configuration.InvoiceDeliveryStatus
            cboInvoiceExportOptions.Value = configuration.ExportInvoiceAs
            chkIsUpdateMYOBCustomerCards.Checked = Convert.ToBoolean(configuration.IsUpdatedMYOBCustomerCards)
            chkIsUpdateMYOBSupplierCard.Checked = Convert.ToBoolean(configuration.IsUpdateMYOBSupplierCards)
            chkIsUpdateMYOBEmployeeAsSupplierCard.Checked = Convert.ToBoolean(configuration.IsUpdateMYOBEmployeeAsSupplierCards)
            chkIsUpdateMYOBItems.Checked = Convert.ToBoolean(configuration.IsUpdateMYOBItems)
            chkTruncateInvoiceNumber.Checked = Convert.ToBoolean(configuration.TruncateInvoiceNumber)
            chkIsTaxProcurementFreight.Checked = Convert.ToBoolean(configuration.IsTaxableProcurementFreight)
            chkTruncateItemDescription.Checked = Convert.ToBoolean(configuration.TruncateItemDescription)
            cboInvoiceDetailOption.Value = configuration.InvoiceSummaryOnly

            chkIsAddMYOBCustomerCards.Checked = Convert.ToBoolean(configuration.IsAddMYOBCustomerCards)
            chkIsAddMYOBSupplierCards.Checked = Convert.ToBoolean(configuration.IsAddMYOBSupplierCards)
            chkIsAddMYOBEmployeeAsSupplierCards.Checked = Convert.ToBoolean(configuration.IsAddMYOBEmployeeAsSupplierCards)
            chkIsAddMYOBItems.Checked = Convert.ToBoolean(configuration.IsAddMYOBItemCard)
            txtSupplierCardPrefix.Text = configuration.SupplierCardPrefix
            chkTruncateCardId.Checked = configuration.IsTruncateCardId

            ' Project Name Delimiter and Prefix
            txtProjectNameDelima.Text = Convert.ToString(configuration.ProjectNameDelimiter)

            ' Job Number Format
            txtJobNumberFormat.Text = configuration.JobNumberFormat

            ' Select Item ID
            optProductID.Value = configuration.ItemID

            ' Export Purchases 
            cboExportPurchases.Value = configuration.ExportPurchasesAS
            cboPurchaseDeliveryStatus.Value = configuration.PurchaseDeliveryStatus
            cboPurchaseExportOptions.Value = configuration.ExportInventoryAS
            chkIsUsePaymentTerm.Checked = configuration.IsUsePaymentTerm
            ' The payment term button is shown only while the stored flag is on, which keeps it in
            ' step with chkIsUsePaymentTerm on load.
            If configuration.IsUsePaymentTerm Then
                btnPaymentTerm.Visible = True
            Else
                btnPaymentTerm.Visible = False
            End If
            chkTruncatePurchaseNumber.Checked = configuration.TruncatePurchaseNumber

            ' Export Expenses  
            cboExportExpenses.Value = configuration.ExportServicePurchaseExpensesAs
            cboExpenseDeliveryStatus.Value = configuration.ExpenseServicePurchaseDeliveryStatus
            cboExpenseExportOptions.Value = configuration.ExportExpenseAs

            optCategory.Value = configuration.UseCategory
            txtCategoryText.Value = configuration.CategoryText

            optLocation.Value = configuration.UseLocation
            txtLocationText.Value = configuration.LocationText

            optPurchaseOrderDateOption.Value = configuration.PurchaseOrderDateOption
            optSupplierInvoiceNumberOption.Value = configuration.PurchaseSupplierInvoiceNumberOption

            ' Debug Logging
            chkDebugLogging.Checked = configuration.IsLoggingEnabled
            chkDebugJSONLogging.Checked = configuration.IsJSONLoggingEnabled

            ' PSA Credentials and related UI fields
            txtCWSite.Text = configuration.VelriRenSite
            txtCWCompanyID.Text = configuration.VelriRenCompanyID
            ' An empty or unknown stored version falls back to 1.0. One API version radio is
            ' therefore always checked after a load, which ValidateVelriRenConfiguration relies
            ' on.
            Select Case configuration.VelriRenAPIVersion
                Case "1.0"
                    rdoAPIVersion1_0.Checked = True
                Case "2.5"
                    rdoAPIVersion2_5.Checked = True
                Case "3.0"
                    rdoAPIVersion3_0.Checked = True
                Case Else
                    rdoAPIVersion1_0.Checked = True
            End Select
            txtCWPublicKey.Text = configuration.VelriRenPublicAPIKey
            txtCWPrivateKey.Text = configuration.VelriRenPrivateAPIKey

            ' library connection settings
            useCloudCheckbox.Checked = configuration.UsingCloud

            networkAddressTextbox.Text = configuration.LibraryServer
            portNoTextbox.Text = configuration.LibraryServerPort


            ' CompanyFile receives the cloud flag before its tokens, and the same flag decides
            ' below whether a token object is rebuilt.
            CompanyFile.UsingCloud = configuration.UsingCloud

            'if you are using the cloud then reload the token data
            If configuration.UsingCloud Then
                ' A new token object is filled from the five stored fields only for cloud use. For
                ' a local library no token object is built here.
                CompanyFile.CloudTokenData = New MYOB.AccountRight.SDK.Contracts.OAuthTokens()
                CompanyFile.CloudTokenData.AccessToken = configuration.CloudAccessToken
                CompanyFile.CloudTokenData.ExpiresIn = configuration.CloudTokenExpiresIn
                CompanyFile.CloudTokenData.RefreshToken = configuration.CloudRefreshToken
                CompanyFile.CloudTokenData.Scope = configuration.CloudTokenScope
                CompanyFile.CloudTokenData.TokenType = configuration.CloudTokenType
            End If

            ' The library's file list is loaded synchronously before the stored company ID is
            ' assigned, and only when an ID was saved, so the combo is filled before its value is
            ' set.
            If String.IsNullOrEmpty(configuration.SelectedCompanyID) = False Then
                _presenter.LoadFilesInLibrarySync()
                companyFileCombobox.Value = configuration.SelectedCompanyID
            End If

            myobUsernameTextbox.Text = configuration.MyobLiveUsername
            myobPasswordTextbox.Text = configuration.MyobLivePassword
            CompanyFile.CompanyFileId = configuration.CompanyFileId
            CompanyFile.CompanyName = configuration.CompanyName
            CompanyFile.MyobCompanyFilePath = configuration.MyobCompanyFilePath
            CompanyFile.MyobApplicationPath = configuration.MyobApplicationPath

            CompanyFile.MyobVersion = configuration.MyobLiveVersion
            CompanyFile.MyobUsername = configuration.MyobLiveUsername
            CompanyFile.MyobPassword = configuration.MyobLivePassword

            CompanyFile.LibraryServer = configuration.LibraryServer
            CompanyFile.LibraryServerPort = CInt(configuration.LibraryServerPort)

            ' The literal text "NULL" and an empty value both give a new default Guid instead of
            ' reaching the Guid string constructor, which throws on either input.
            If configuration.AccountRightLiveCompanyFileId = "NULL" Or configuration.AccountRightLiveCompanyFileId = "" Then
                CompanyFile.AccountRightLiveCompanyFileId = New Guid
            Else
                CompanyFile.AccountRightLiveCompanyFileId = New Guid(configuration.AccountRightLiveCompanyFileId)
            End If

            ' Timer run interval
            txtTimerRunInterval.Text = configuration.TimerRunInterval.ToString()
            chkTimerEmailCheck.Checked = configuration.TimerEmailCheck

            ' Email
            txtEmailSMTP.Text = configuration.EmailSMTP
            txtEmailUsername.Text = configuration.EmailUsername
            txtEmailPassword.Text = configuration.EmailPassword
            txtEmailFromEmail.Text = configuration.EmailFromEmail
            txtEmailFromName.Text = configuration.EmailFromName
            txtEmailToEmail.Text = configuration.EmailToEmail
            txtEmailToFullName.Text = configuration.EmailToName
            txtEmailSubject.Text = configuration.EmailSubject
            txtEmailPort.Text = configuration.EmailPort

            ' Only the "Default" load rebuilds the list of configuration names and selects the
            ' first entry. Loading any other name leaves the list and its selection as they were.
            If configname = "Default" Then
                ' Rebinding raises SelectedIndexChanged, which would load "Default" again and again.
                _suppressConfigListEvents = True
                cboConfigList.ComboBox.DataSource = Helper.GetConfigNameList()
                cboConfigList.SelectedIndex = 0
                _suppressConfigListEvents = False
            End If
        Else
            lblMYOBConnectionStatus.Text = String.Empty
            _TestConnectionPassed = False
            _TestCWConnectionPassed = False
        End If

        ' The tooltip is set on every call, whether or not a configuration file was found.
        Dim oNetworkAddressToolTipText As String = String.Format("Enter the network address of the computer where your MYOB AccountRight Live library is located.{0}This can be the computer's name or IP Address.", Environment.NewLine)
        configurationToolTipController.SetToolTip(networkAddressExplanationIcon, oNetworkAddressToolTipText)

        ' we must do this last, otherwise in an attempt to set the NetworkAddress textbox, we may overwrite the wrong value!
        specifyPortCheckbox.Checked = Not (configuration.UsingCloud OrElse _companyFile.LibraryServerPort = MYOBLive.Constants.DefaultLocalAccountRightLivePort)
        ' For example, a local library on the default port leaves the box unchecked and the port
        ' field hidden. A local library on any other port shows the field, and cloud use always
        ' hides it.
        portNoTextbox.Visible = specifyPortCheckbox.Checked

        myobUsernameTextbox.Focus()

        ' The logoff button appears only when a token object exists and the cloud box is checked.
        logOffCloudButton.Visible = Not (CompanyFile.CloudTokenData Is Nothing) And useCloudCheckbox.Checked

        ' Both flags are cleared only after every control has been assigned, whichever branch ran.
        _IsReadConfig = False
        _IsNetworkAddressDirty = False
    End Sub

    ''' <summary>
    ''' Must run before ReadConfig, because each combo needs its value/text items before ReadConfig
    ''' assigns stored values through .Value.
    ''' </summary>
    Private Sub PopulateComboBox()
        ' Populate Export Sales or Purchases
        PopulateExportSales()
        PopulateExportExpenses()
        PopulateExportPurchases()

        ' Setup cbo controls for delivery status
        PopulateInvoiceDeliveryStatus()
        PopulateExpenseDeliveryStatus()
        PopulatePurchaseDeliveryStatus()

        ' Populate Export Options
        PopulateInvoiceExportOption()
    End Sub

    ''' <summary>
    ''' Each Items.Add call takes the stored value first and the display text second. The value half
    ''' is what configuration fields such as ExportSalesAS are matched against.
    ''' </summary>
    Private Sub PopulateExportSales()
        ' Populate Export Sales 
        cboExportSales.Items.Add(Constants.SaleStatus.OrderValue, Constants.SaleStatus.OrderText)
        cboExportSales.Items.Add(Constants.SaleStatus.InvoiceValue, Constants.SaleStatus.InvoiceText)
    End Sub

    Private Sub PopulateExportExpenses()
        ' Populate Export Expenses
        cboExportExpenses.Items.Add(Constants.PurchaseStatus.OrderValue, Constants.PurchaseStatus.OrderText)
        cboExportExpenses.Items.Add(Constants.PurchaseStatus.BillValue, Constants.PurchaseStatus.BillText)
    End Sub

    Private Sub PopulateExportPurchases()
        ' Populate Export Purchases
        cboExportPurchases.Items.Add(Constants.PurchaseStatus.OrderValue, Constants.PurchaseStatus.OrderText)
        cboExportPurchases.Items.Add(Constants.PurchaseStatus.BillValue, Constants.PurchaseStatus.BillText)
    End Sub

    ''' <summary>
    ''' The invoice, expense and purchase delivery combos get the same four statuses in the same
    ''' order.
    ''' </summary>
    Private Sub PopulateInvoiceDeliveryStatus()
        ' Setup cbo controls for delivery status
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    Private Sub PopulateExpenseDeliveryStatus()
        ' Setup cbo controls for delivery status
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    Private Sub PopulatePurchaseDeliveryStatus()
        ' Setup cbo controls for delivery status
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    ''' <summary>
    ''' Also fills the expense and purchase export combos. The expense list has only one choice,
    ''' Service Purchases.
    ''' </summary>
    Private Sub PopulateInvoiceExportOption()
        ' Populate options for invoice export
        ' Initialize Invoice Export List
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ItemSales, "Item Sales")
        cboInvoiceExportOptions.Items.Add(InvoiceExportOptions.ServiceSales, "Service Sales")

        ' Initialize Expense Export List
        cboExpenseExportOptions.Items.Add(ExpenseExportOptions.ServicePurchases, "Service Purchases")

        ' Initialize Purchase Export List
        cboPurchaseExportOptions.Items.Add(PurchaseExportOptions.ItemPurchases, "Item Purchases")
        cboPurchaseExportOptions.Items.Add(PurchaseExportOptions.ServicePurchases, "Service Purchases")
    End Sub

    ''' <summary>
    ''' Rejects a single letter or digit and accepts anything else, including an empty string. For
    ''' example, "" and "-" give True, while "a" and "5" give False. Callers must pass at most one
    ''' character, because Convert.ToChar throws FormatException for a longer string.
    ''' </summary>
    Private Function IsValidProjectDelimiter(ByVal oValue As String) As Boolean
        Dim blnIsValidProjectDelimiter = True
        If oValue.Length <> 0 Then
            Dim chr As Char = Convert.ToChar(oValue)
            If Char.IsLetter(chr) Then
                blnIsValidProjectDelimiter = False
            End If
            If Char.IsNumber(chr) Then
                blnIsValidProjectDelimiter = False
            End If
        End If
        Return blnIsValidProjectDelimiter
    End Function

    ''' <summary>
    ''' Collects one line for each missing field instead of stopping at the first one. For example,
    ''' an empty site together with version 3.0 and no private key gives two lines and returns
    ''' False.
    ''' </summary>
    Public Function ValidateVelriRenConfiguration() As Boolean
        Dim oSB As StringBuilder
        Dim oValidate As Boolean = True

        oSB = New StringBuilder()

        If String.IsNullOrEmpty(txtCWSite.Text) Then
            oSB.Append("Site is not entered." & Environment.NewLine)
        End If

        If String.IsNullOrEmpty(txtCWCompanyID.Text) Then
            oSB.Append("Company ID is not entered." & Environment.NewLine)
        End If

        ' A connection to the API has to have an API Version.
        If rdoAPIVersion1_0.Checked = False And
             rdoAPIVersion2_5.Checked = False And
             rdoAPIVersion3_0.Checked = False Then
            oSB.Append("API version not selected." & Environment.NewLine)
        Else
            ' Version 1.0 needs only a site and a company ID. Versions 2.5 and 3.0 also need both
            ' keys.
            If rdoAPIVersion2_5.Checked Then
                If String.IsNullOrEmpty(txtCWPublicKey.Text) Then
                    oSB.Append("Public Key is not entered." & Environment.NewLine)
                End If

                If String.IsNullOrEmpty(txtCWPrivateKey.Text) Then
                    oSB.Append("Private Key is not entered." & Environment.NewLine)
                End If
            ElseIf rdoAPIVersion3_0.Checked Then
                If String.IsNullOrEmpty(txtCWPublicKey.Text) Then
                    oSB.Append("Public Key is not entered." & Environment.NewLine)
                End If

                If String.IsNullOrEmpty(txtCWPrivateKey.Text) Then
                    oSB.Append("Private Key is not entered." & Environment.NewLine)
                End If
            End If
        End If

        ' The result box is written only on failure. A passing check leaves whatever text it
        ' already held.
        If oSB.Length > 0 Then

            txtVelriRenConnectionResult.Text = oSB.ToString
            oValidate = False
        End If

        Return oValidate
    End Function

    ''' <summary>
    ''' Stops before touching the UI if validation fails, so the validation messages stay visible in
    ''' the result box.
    ''' </summary>
    Public Sub TestCWConnectionConfiguration()
        If (ValidateVelriRenConfiguration = False) Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        EnableCWTestConnectionControl(False)
        ' Clearing the error provider and resetting both colours to black undoes the red state
        ' that SetErrorStatusVelriRen left from a previous failure.
        Me.erpCWConnection.Clear()
        Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Black
        Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Black

        ' The worker reads the controls itself through Invoke. The test controls are disabled
        ' beforehand, and RunWorkerAsync throws InvalidOperationException if the worker is already
        ' busy.
        Me.bgwCWTesting.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Errors are only shown when the form is opened from application load. The platform error
    ''' shows on an error message or an invalid licence, and the VelriRen error shows on any
    ''' non-empty message.
    ''' </summary>
    Private Sub SetErrorMessage()
        If _IsFromLoadApplication Then
            If _TestErrorMessage.MYOBTestResult.ErrorMessage <> String.Empty OrElse Not _TestErrorMessage.MYOBTestResult.MyobLicenseValidationEntity.IsValid Then
                SetErrorStatusMYOB(_TestErrorMessage.MYOBTestResult)
            End If
            If _TestErrorMessage.VelriRenErrorMessage <> String.Empty Then
                SetErrorStatusVelriRen(_TestErrorMessage.VelriRenErrorMessage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the platform connection as failed and picks one message. A non-empty ErrorMessage
    ''' takes precedence, and the licence text is used only when there is no error message and the
    ''' licence is invalid.
    ''' </summary>
    Private Sub SetErrorStatusMYOB(ByVal oMYOBTestResult As VelriRen.MyobLiveIntegration.BLL.Helper.MYOBTestResult)

        lblMYOBConnectionStatus.Text = "Connection Failed."
        lblMYOBConnectionStatus.Appearance.ForeColor = Color.Red
        txtMYOBConnectionResult.Appearance.ForeColor = Color.Red

        _TestConnectionPassed = False

        Dim GenericException As String = String.Empty
        If Not String.IsNullOrEmpty(oMYOBTestResult.ErrorMessage) Then
            GenericException = oMYOBTestResult.ErrorMessage
        Else
            If Not oMYOBTestResult.MyobLicenseValidationEntity.IsValid Then
                Dim licExpiresDate As Date = oMYOBTestResult.MyobLicenseValidationEntity.ExpiryDateUtc
                ' A real expiry date gives, for example, "License Expired: " followed by the
                ' short-date form of that date in local time. Date.MinValue means no licence was
                ' issued.
                If licExpiresDate.Date <> Date.MinValue Then
                    GenericException = String.Format("License Expired: {0:d}", oMYOBTestResult.MyobLicenseValidationEntity.ExpiryDateUtc.ToLocalTime())
                Else
                    GenericException = String.Format("Cyvorix has not issued a license to use this product.")
                End If
                ' The update-licence button is shown only for licence failures, not for plain
                ' connection errors.
                btnUpdateLicense.Visible = True
            End If

        End If

        txtMYOBConnectionResult.Text = GenericException
        erpMYOBConnection.SetError(lblMYOBConnectionResult, GenericException)
        ' The error button's Tag keeps the chosen message, which is empty when neither condition
        ' held.
        btnMYOBError.Tag = GenericException.ToString
    End Sub

    ''' <summary>
    ''' Appends the message on a new line to the result box, so text already there is kept. It then
    ''' stores a shorter form in the error button's Tag.
    ''' </summary>
    Private Sub SetErrorStatusVelriRen(ByVal ErrorMessage As String)
        Me.lblCWConnectionStatus.Appearance.ForeColor = Color.Red
        Me.txtVelriRenConnectionResult.Appearance.ForeColor = Color.Red
        txtVelriRenConnectionResult.Text &= System.Environment.NewLine & ErrorMessage
        erpCWConnection.SetError(Me.lblVelriRenConnectionResult, ErrorMessage)

        Dim MessagePieces() As String

        ' Keeps the text after the first "Error Message:" marker. For example, "Failed. Error
        ' Message: Invalid key" stores " Invalid key" with its leading space. A message that is
        ' only the marker splits into two empty pieces and stores an empty string.
        If InStr(ErrorMessage, "Error Message:") > 0 Then
            MessagePieces = ErrorMessage.Split(New String() {"Error Message:"}, StringSplitOptions.None)
            If MessagePieces.Count > 1 Then
                btnCWError.Tag = MessagePieces(1).ToString
            Else
                btnCWError.Tag = MessagePieces(0).ToString
            End If
        Else
            ' Without the marker, the second line is kept. For example, "Timeout" + NewLine +
            ' "Details" stores "Details", and a one-line message is stored whole.
            MessagePieces = ErrorMessage.Split(New String() {Environment.NewLine}, StringSplitOptions.None)
            If MessagePieces.Count > 1 Then
                btnCWError.Tag = MessagePieces(1).ToString
            Else
                btnCWError.Tag = MessagePieces(0).ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs CheckForUpdates on the background worker's thread.
    ''' </summary>
    Private Sub bgwCheckUpdates_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)

        CheckForUpdates()

    End Sub

    Private Sub CheckForUpdates()

        AddHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
        AddHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
        ' If the updater has already found or downloaded an update, the matching prompt is shown
        ' at once instead of waiting for an event that may already have fired. Otherwise a check
        ' is forced and the handlers attached above respond to its outcome.
        Select Case programUpdater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                UpdateAvailable(Me, New EventArgs)
            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded, wyDay.Controls.UpdateStepOn.UpdateReadyToInstall
                ReadyToBeInstalled(Me, New EventArgs)
            Case Else
                programUpdater.ForceCheckForUpdate()
        End Select

    End Sub

    Private Sub UpdateAvailable(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As DialogResult = MessageBox.Show("New updates are available for download. Click OK to install.", "Software updates available", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk)
        Select Case result
            Case System.Windows.Forms.DialogResult.OK
                InvokeUpdateScreen()
                ' The handler is detached only after OK. After Cancel it stays attached, so a
                ' later UpdateAvailable event prompts again.
                RemoveHandler programUpdater.UpdateAvailable, AddressOf UpdateAvailable
        End Select
    End Sub

    Private Sub ReadyToBeInstalled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim result As DialogResult = MessageBox.Show("New updates are ready to install. Click OK to install.", "Software updates available", MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk)
        Select Case result
            Case System.Windows.Forms.DialogResult.OK
                InvokeUpdateScreen()
                ' As with UpdateAvailable, only OK detaches this handler.
                RemoveHandler programUpdater.ReadyToBeInstalled, AddressOf ReadyToBeInstalled
        End Select
    End Sub

    Private Sub InvokeUpdateScreen()
        ' The update form receives the same programUpdater and is shown modally over this form.
        Dim updates As New frmSoftwareUpdates(programUpdater)
        updates.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Adds one dot on each tick and wraps after five dots. For example, "Testing...." becomes
    ''' "Testing....." and is then cut back to "Testing.", so the dots cycle from one to four.
    ''' </summary>
    Private Sub tmeCWTesting_Tick(sender As Object, e As System.EventArgs) Handles tmeCWTesting.Tick
        lblCWConnectionStatus.Text = lblCWConnectionStatus.Text & "."

        If lblCWConnectionStatus.Text.Contains(".....") Then
            lblCWConnectionStatus.Text = lblCWConnectionStatus.Text.Replace(".....", ".")
        End If
    End Sub

    ''' <summary>
    ''' The result text is empty on success. Any non-empty text is the failure message, including
    ''' exception text built in the Catch block.
    ''' </summary>
    Private Sub bgwCWTesting_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwCWTesting.DoWork
        Me.bgwCWTesting.ReportProgress(10, "Connecting to VelriRen Server.")
        Try
            Me.bgwCWTesting.ReportProgress(10, "Ping VelriRen Server.")
            Dim site As String = Nothing, companyID As String = Nothing, publicKey As String = Nothing, privateKey As String = Nothing
            Dim isVersion1_0 As Boolean = False, isVersion2_5 As Boolean = False
            ' Control values are copied on the UI thread through Invoke, because the worker thread
            ' cannot read the controls directly. Only the copied locals are used after this point.
            Me.Invoke(New MethodInvoker(Sub()
                                            site = txtCWSite.Text
                                            companyID = txtCWCompanyID.Text
                                            publicKey = txtCWPublicKey.Text
                                            privateKey = txtCWPrivateKey.Text
                                            isVersion1_0 = rdoAPIVersion1_0.Checked
                                            isVersion2_5 = rdoAPIVersion2_5.Checked
                                        End Sub))
            ' The ping report is kept in _pingReport for use elsewhere. Its outcome does not
            ' affect whether the test passes.
            _pingReport = GetPingReport(site)
            Me.bgwCWTesting.ReportProgress(10, "HTTP Request VelriRen Server.")

            ' Version 3.0 is the fallback, used whenever neither 1.0 nor 2.5 is checked.
            If isVersion1_0 Then
                e.Result = Helper.TestVelriRenConnection(site, companyID, "1", publicKey, privateKey, "1.0")
            ElseIf isVersion2_5 Then
                e.Result = Helper.TestVelriRenConnection(site, companyID, "1", publicKey, privateKey, "2.5")
            Else
                e.Result = Helper.TestVelriRenConnection(site, companyID, "1", publicKey, privateKey, "3.0")
            End If

        Catch ex As Exception
            ' Exceptions are turned into result text rather than left on the worker. For example,
            ' a timeout yields "Error testing connection to VelriRen: <message>. Error type:
            ' System.Net.WebException".
            e.Result = String.Format("Error testing connection to VelriRen: {0}. Error type: {1}", ex.Message, ex.GetType.ToString)
        End Try
        Me.bgwCWTesting.ReportProgress(40, "Testing VelriRen Configuration.")
        ' Sets the pass flag from the result text and then reports 100 with a matching status
        ' message.
        If e.Result.ToString() = String.Empty Then
            _TestCWConnectionPassed = True
            Me.bgwCWTesting.ReportProgress(100, "Connection completed successfully.")
        Else
            _TestCWConnectionPassed = False
            Me.bgwCWTesting.ReportProgress(100, "Connection failed.")
        End If
    End Sub

End Class
