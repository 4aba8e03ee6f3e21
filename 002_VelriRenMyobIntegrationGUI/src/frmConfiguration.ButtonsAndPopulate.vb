' Moves the settings form's values to and from a BLL.Configuration object, and reacts to the
' form's buttons and change events. ReadConfig copies a loaded configuration into the controls.
' btnSave_Click validates the controls, copies them back, saves the result and publishes it as
' BLL.Helper.Configuration. The flag _IsReadConfig lets the change handlers tell loading from user
' edits. The edit handlers clear _TestConnectionPassed or _TestCWConnectionPassed so an edited
' connection counts as untested. The Populate methods fill the combo boxes with pairs of stored
' value and display text; whatever ReadConfig or btnSave_Click reads or writes through a combo's
' Value is the stored half.
Imports System.IO
Imports VelriRen.MyobIntegration.BLL
Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobIntegration.BLL.ServiceWebRequests
Imports VelriRen.MyobIntegration.BLL.LogHelper
Imports log4net

Partial Public Class frmConfiguration

    Private Sub btnSave_Click(sender As System.Object, _
                             e As System.EventArgs) Handles btnSave.Click

        ' Validation runs before anything is copied, so a failed check leaves both the saved file
        ' and BLL.Helper.Configuration untouched and keeps the form open.
        Dim anErrorMessage As String = ValidateMyobExportSetting()
        If (String.IsNullOrEmpty(anErrorMessage) = False) Then
            MessageBox.Show(anErrorMessage, "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim aConfiguration As New BLL.Configuration()
        aConfiguration.MYOBFileLocation = txtMyobFileLocation.Text
        aConfiguration.MYOBUserName = txtMyobUsername.Text
        aConfiguration.MYOBPassword = txtMyobPassword.Text
        aConfiguration.ApplicationLocation = txtMyobApplicationLocation.Text
        aConfiguration.MYOBCountry = cboCountry.Value.ToString
        aConfiguration.MYOBVersion = cboMyobVersion.Value.ToString
        ' License validation data is written into the configuration only when _TestLicense is set;
        ' otherwise those settings are saved as the new object holds them.
        If (_TestLicense) Then
            Dim aLicenseValidator As MyobSerialLicenseValidator = BLL.Helper.CreateLicenseValidator()
            aLicenseValidator.WriteValidationToConfig(_MyobLicenseValidation, aConfiguration)
        End If
        aConfiguration.MYOBTaxExemptCode = txtMYOBTaxExemptCode.Text
        aConfiguration.GSTTaxRate = uneTaxRate.Value.ToString()
        aConfiguration.IsTaxIncluded = chkIsTaxIncluded.Checked
        aConfiguration.IsTaxIncludedPurchase = chkIsTaxIncludedPurchase.Checked
        aConfiguration.IsTaxIncludedExpense = chkIsTaxIncludedExpense.Checked
        aConfiguration.IsTaxableProcurementFreight = chkIsTaxProcurementFreight.Checked
        aConfiguration.MYOBGSTTaxCode = txtMYOBGSTTaxCode.Text
        aConfiguration.MYOBTaxCodeWhenBought = txtMYOBTaxCodeWhenBought.Text
        aConfiguration.MYOBTaxCodeWhenSold = txtMYOBTaxCodeWhenSold.Text
        aConfiguration.ExportSalesAS = cboExportSales.Value.ToString()
        aConfiguration.InvoiceDeliveryStatus = cboDeliveryStatus.Value.ToString()
        aConfiguration.ExportInvoiceAs = cboInvoiceExportOptions.Value.ToString
        aConfiguration.IsUpdatedMYOBCustomerCards = chkIsUpdateMYOBCustomerCards.Checked()
        aConfiguration.IsUpdateMYOBSupplierCards = chkIsUpdateMYOBSupplierCard.Checked
        aConfiguration.IsUpdateMYOBEmployeeAsSupplierCards = chkIsUpdateMYOBEmployeeAsSupplierCard.Checked
        aConfiguration.IsUpdateMYOBItems = chkIsUpdateMYOBItems.Checked
        aConfiguration.TruncateInvoiceNumber = chkTruncateInvoiceNumber.Checked
        aConfiguration.CreditsFromCW = chkCreditFromCW.Checked
        aConfiguration.TruncateItemDescription = chkTruncateItemDescription.Checked
        ' Convert.ToString turns an empty selection into an empty string, while the
        ' .Value.ToString calls elsewhere in this method need a selection to exist.
        aConfiguration.InvoiceSummaryOnly = Convert.ToString(cboInvoiceDetailOption.Value)

        aConfiguration.IsAddMYOBCustomerCards = chkIsAddMYOBCustomerCards.Checked
        aConfiguration.IsAddMYOBSupplierCards = chkIsAddMYOBSupplierCards.Checked
        aConfiguration.IsAddMYOBEmployeeAsSupplierCards = chkIsAddMYOBEmployeeAsSupplierCards.Checked
        aConfiguration.IsAddMYOBItemCard = chkIsAddMYOBItems.Checked
        aConfiguration.SupplierCardPrefix = txtSupplierCardPrefix.Text
        aConfiguration.IsTruncateCardId = chkTruncateCardId.Checked

        aConfiguration.ProjectNameDelimiter = txtProjectNameDelima.Text
        aConfiguration.JobNumberFormat = txtJobNumberFormat.Text
        ' An unset option group is saved as "ProductIDOnly", so the stored ItemID is never empty.
        If optProductID.Value Is Nothing Then
            aConfiguration.ItemID = "ProductIDOnly"
        Else
            aConfiguration.ItemID = optProductID.Value.ToString
        End If

        aConfiguration.ExportServicePurchaseExpensesAs = cboExportExpenses.Value.ToString()
        aConfiguration.ExpenseServicePurchaseDeliveryStatus = cboExpenseDeliveryStatus.Value.ToString()
        aConfiguration.ExportExpenseAs = cboExpenseExportOptions.Value.ToString

        aConfiguration.ExportPurchasesAS = cboExportPurchases.Value.ToString()
        aConfiguration.PurchaseDeliveryStatus = cboPurchaseDeliveryStatus.Value.ToString()
        aConfiguration.ExportInventoryAS = cboPurchaseExportOptions.Value.ToString()
        aConfiguration.PurchaseLocationID = txtPurchaseLocationID.Text
        aConfiguration.IsUsePaymentTerm = chkIsUsePaymentTerm.Checked
        aConfiguration.TruncatePurchaseNumber = chkTruncatePurchaseNumber.Checked

        aConfiguration.UseCategory = optCategory.Value.ToString
        ' Category text is kept only for the "UseWithText" mode; any other choice saves an empty
        ' string, even if the box still holds text.
        If (aConfiguration.UseCategory = "UseWithText") Then
            aConfiguration.CategoryText = txtCategoryText.Text
        Else
            aConfiguration.CategoryText = String.Empty
        End If
        aConfiguration.VelriRenSite = txtCWSite.Text
        aConfiguration.VelriRenCompanyID = txtCWCompanyID.Text
        ' Only the 2.5 radio button is tested, so any other state saves "1.0". ReadConfig likewise
        ' maps unknown stored versions back to the 1.0 button.
        If (rdoAPIVersion2_5.Checked) Then
            aConfiguration.VelriRenAPIVersion = "2.5"
        Else
            aConfiguration.VelriRenAPIVersion = "1.0"
        End If
        aConfiguration.VelriRenUserName = txtCWUsername.Text
        aConfiguration.VelriRenPassword = txtCWPassword.Text
        aConfiguration.VelriRenPublicAPIKey = txtCWPublicKey.Text
        aConfiguration.VelriRenPrivateAPIKey = txtCWPrivateKey.Text
        aConfiguration.IsUseLocation = chkIsUseLocation.Checked
        aConfiguration.SaleLocationID = txtSaleLocationID.Text
        aConfiguration.PurchaseOrderDateOption = optPurchaseOrderDateOption.Value.ToString
        aConfiguration.PurchaseSupplierInvoiceNumberOption = optSupplierInvoiceNumberOption.Value.ToString
        aConfiguration.IsLoggingEnabled = chkDebugLogging.Checked
        ' Payment terms are cleared before saving, so the object passed to SaveConfiguration
        ' carries no term list.
        aConfiguration.PaymentTermLists = Nothing

        BLL.Helper.SaveConfiguration(aConfiguration)

        aConfiguration.PaymentTermLists = Nothing
        ' After saving, the term list is reloaded from the config only when payment terms are on.
        ' The in-memory configuration then holds terms exactly when the checkbox is ticked.
        If (chkIsUsePaymentTerm.Checked) Then
            aConfiguration.PaymentTermLists = BLL.Helper.ReadPaymentTermsFromConfig
        End If

        ' Publishing the object makes the saved settings the current configuration for the rest of
        ' the program without reading the file again.
        BLL.Helper.Configuration = aConfiguration
        ' The OK result lets the caller that showed this form tell a save apart from
        ' btnCancel_Click, which returns Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnTestConnectionMyob_Click(sender As System.Object, _
                                            e As System.EventArgs) Handles btnTestConnectionMyob.Click

        ' Nothing in this handler restores the cursor or re-enables the buttons once the
        ' background test is started.
        Me.Cursor = Cursors.WaitCursor

        ' Disabling both buttons stops a second click from calling RunWorkerAsync while
        ' bgwMYOBTest is busy, which would raise InvalidOperationException.
        EnableMYOBTestConnectionControl(False)

        erpMYOBConnection.Clear()
        lblMYOBConnectionStatus.Appearance.ForeColor = Color.Black
        txtMYOBConnectionResult.Appearance.ForeColor = System.Drawing.Color.Black
        EnableMYOBTestConnectionControl(False)
        ' The force flag is set before the worker starts, so the worker sees it from its first
        ' step.
        _IsForceCheck = True
        bgwMYOBTest.RunWorkerAsync()

    End Sub

    ''' <summary>
    ''' Performs the same reset and starts the same forced background check as
    ''' btnTestConnectionMyob_Click, but keeps the normal cursor.
    ''' </summary>
    Private Sub btnUpdateLicense_Click(sender As System.Object, _
                                            e As System.EventArgs) Handles btnUpdateLicense.Click

        erpMYOBConnection.Clear()
        lblMYOBConnectionStatus.Appearance.ForeColor = Color.Black
        txtMYOBConnectionResult.Appearance.ForeColor = System.Drawing.Color.Black
        EnableMYOBTestConnectionControl(False)
        _IsForceCheck = True
        bgwMYOBTest.RunWorkerAsync()
    End Sub

    Private Sub btnBrowseMyobFileLocation_Click(sender As System.Object, _
                                                e As System.EventArgs) Handles btnBrowseMyobFileLocation.Click
        ' The file name is cleared first, so the dialog opens on the current path only when that
        ' file really exists; a stale or typed path is not offered.
        dlgFile.FileName = String.Empty
        If (File.Exists(txtMyobFileLocation.Text)) Then
            dlgFile.FileName = txtMyobFileLocation.Text
        End If
        dlgFile.Filter = "MYOB Company File (*.myo)|*.myo"
        dlgFile.Title = "Company File Location"
        Dim aResult As DialogResult = dlgFile.ShowDialog()
        ' Cancelling the dialog keeps the existing path.
        If (aResult = Windows.Forms.DialogResult.OK) Then
            txtMyobFileLocation.Text = dlgFile.FileName
        End If
    End Sub

    Private Sub btnBrowseMyobApplicationLocation_Click(sender As System.Object, _
                                                e As System.EventArgs) Handles btnBrowseMyobApplicationLocation.Click
        ' Same pattern as the company-file browser, filtered to executables. The shared dlgFile
        ' has its filter and title reset on each use.
        dlgFile.FileName = String.Empty
        If (File.Exists(txtMyobApplicationLocation.Text)) Then
            dlgFile.FileName = txtMyobApplicationLocation.Text
        End If
        dlgFile.Filter = "Application Files (*.exe)|*.exe"
        dlgFile.Title = "MYOB Application File Location"
        Dim aResult As DialogResult = dlgFile.ShowDialog()
        If (aResult = Windows.Forms.DialogResult.OK) Then
            txtMyobApplicationLocation.Text = dlgFile.FileName
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any edit to the company file, credentials or application path marks the MYOB connection as
    ''' untested. Edits made while ReadConfig fills the form, with _IsReadConfig still set, do not.
    ''' </summary>
    Private Sub txtMyobFileLocation_TextChanged(sender As System.Object, _
                                                e As System.EventArgs) Handles txtMyobFileLocation.TextChanged, txtMyobPassword.TextChanged, _
                                                                           txtMyobUsername.TextChanged, txtMyobApplicationLocation.TextChanged

        If Not (_IsReadConfig) Then
            _TestConnectionPassed = False
        End If

    End Sub

    ''' <summary>
    ''' Does the same for the CW connection settings, clearing _TestCWConnectionPassed only for
    ''' edits made outside configuration loading.
    ''' </summary>
    Private Sub txtCWCompanyID_ValueChanged(sender As System.Object, _
                                            e As System.EventArgs) Handles txtCWCompanyID.ValueChanged, txtCWPassword.ValueChanged, _
                                                                           txtCWSite.ValueChanged, txtCWUsername.ValueChanged
        If Not (_IsReadConfig) Then
            _TestCWConnectionPassed = False
        End If

    End Sub


    Private Sub btnTestConnectionCW_Click(sender As System.Object, _
                                            e As System.EventArgs) Handles btnTestConnectionCW.Click
        ' The CW test runs synchronously on the UI thread, unlike the MYOB test, which runs in
        ' bgwMYOBTest.
        TestCWConnectionConfiguration()
    End Sub
    ''' <summary>
    ''' The argument is the enabled state: passing False disables both buttons.
    ''' </summary>
    Private Sub EnableMYOBTestConnectionControl(enable As Boolean)
        btnTestConnectionMyob.Enabled = enable
        btnUpdateLicense.Enabled = enable
    End Sub

    Private Sub EnableCWTestConnectionControl(enable As Boolean)
        btnTestConnectionCW.Enabled = enable
    End Sub

    Private Sub btnHelp_Click(sender As System.Object, _
                              e As System.EventArgs) Handles btnHelp.Click
        ' Hands a fixed web address to the shell, which opens it in the default handler for that
        ' address.
        Dim aProcess As New System.Diagnostics.ProcessStartInfo("http://support.example/solution/categories/116136")
        System.Diagnostics.Process.Start(aProcess)
    End Sub

    Private Sub cboMyobVersion_ValueChanged(sender As System.Object, _
                                            e As System.EventArgs) Handles cboMyobVersion.ValueChanged
        ' Changing the product version counts as a connection change, so the earlier test result
        ' no longer applies.
        If (_IsReadConfig) = False Then
            _TestConnectionPassed = False
        End If
    End Sub

    Private Sub cboCountry_ValueChanged(sender As System.Object, _
                                        e As System.EventArgs) Handles cboCountry.ValueChanged
        ' Rebuilds the version list for the new country. A country other than "AUS" or "NZ" leaves
        ' the current list as it is.
        PopulateMyobVersion(cboCountry.Value.ToString)
    End Sub

    Private Sub btnShowLogfile_Click(sender As Object, e As EventArgs) Handles btnShowLogfile.Click
        Dim logFile As FileInfo = GetLogfile()
        ' UseShellExecute makes the shell open the log file in whichever program is associated
        ' with its type.
        Dim p As New System.Diagnostics.ProcessStartInfo(logFile.FullName)
        p.UseShellExecute = True
        System.Diagnostics.Process.Start(p)
    End Sub

    Private Sub btnOpenLogFolder_Click(sender As Object, e As EventArgs) Handles btnOpenLogFolder.Click
        Dim logFile As FileInfo = GetLogfile()
        ' Passing the directory path through the shell opens the folder in the file browser.
        Dim p As New System.Diagnostics.ProcessStartInfo(logFile.Directory.FullName)
        p.UseShellExecute = True
        System.Diagnostics.Process.Start(p)
    End Sub

    Private Sub chkIsUseLocation_CheckedValueChanged(sender As Object, e As EventArgs) Handles chkIsUseLocation.CheckedValueChanged
        ' Both location ID boxes are enabled exactly when locations are used. Disabling them keeps
        ' their text, and btnSave_Click saves it either way.
        If chkIsUseLocation.Checked Then
            txtSaleLocationID.Enabled = True
            txtPurchaseLocationID.Enabled = True
        Else
            txtSaleLocationID.Enabled = False
            txtPurchaseLocationID.Enabled = False
        End If
    End Sub

#Region " Private Method "

    ''' <summary>
    ''' Method to read config setting from the configuration file
    ''' </summary>
    Private Sub ReadConfig()

        Dim aConfiguration As New BLL.Configuration

        ' When the config file check fails, the controls keep their defaults, the status label is
        ' blanked and both connection tests count as not passed.
        If (BLL.Helper.CheckMYOBConfigurationFile()) Then
            'Calling load configuration to load configuration setting
            aConfiguration = Helper.LoadConfiguration("")

            txtMyobFileLocation.Text = aConfiguration.MYOBFileLocation
            txtMyobUsername.Text = aConfiguration.MYOBUserName
            txtMyobPassword.Text = aConfiguration.MYOBPassword
            txtMyobApplicationLocation.Text = aConfiguration.ApplicationLocation
            ' The version list depends on the country, so it is rebuilt before the version is
            ' assigned. Otherwise a value such as "Premier1913" could be set against the other
            ' country's list, which has no such entry. PopulateMyobVersion clears the list first,
            ' so a second fill from cboCountry_ValueChanged adds no duplicate entries.
            cboCountry.Value = aConfiguration.MYOBCountry
            PopulateMyobVersion(cboCountry.Value.ToString)
            cboMyobVersion.Value = aConfiguration.MYOBVersion

            txtMYOBTaxExemptCode.Text = aConfiguration.MYOBTaxExemptCode
            ' Convert.ToDecimal parses the stored rate text and throws FormatException if that
            ' text is not numeric, so the stored rate must be a number.
            uneTaxRate.Value = Convert.ToDecimal(aConfiguration.GSTTaxRate)
            chkIsTaxIncluded.Checked = Convert.ToBoolean(aConfiguration.IsTaxIncluded)
            chkIsTaxIncludedPurchase.Checked = Convert.ToBoolean(aConfiguration.IsTaxIncludedPurchase)
            chkIsTaxIncludedExpense.Checked = Convert.ToBoolean(aConfiguration.IsTaxIncludedExpense)
            txtMYOBGSTTaxCode.Text = aConfiguration.MYOBGSTTaxCode
            txtMYOBTaxCodeWhenBought.Text = aConfiguration.MYOBTaxCodeWhenBought
            txtMYOBTaxCodeWhenSold.Text = aConfiguration.MYOBTaxCodeWhenSold

            cboExportSales.Value = aConfiguration.ExportSalesAS
            cboDeliveryStatus.Value = aConfiguration.InvoiceDeliveryStatus
            cboInvoiceExportOptions.Value = aConfiguration.ExportInvoiceAs
            chkIsUpdateMYOBCustomerCards.Checked = Convert.ToBoolean(aConfiguration.IsUpdatedMYOBCustomerCards)
            chkIsUpdateMYOBSupplierCard.Checked = Convert.ToBoolean(aConfiguration.IsUpdateMYOBSupplierCards)
            chkIsUpdateMYOBEmployeeAsSupplierCard.Checked = Convert.ToBoolean(aConfiguration.IsUpdateMYOBEmployeeAsSupplierCards)
            chkIsUpdateMYOBItems.Checked = Convert.ToBoolean(aConfiguration.IsUpdateMYOBItems)
            chkTruncateInvoiceNumber.Checked = Convert.ToBoolean(aConfiguration.TruncateInvoiceNumber)
            chkCreditFromCW.Checked = Convert.ToBoolean(aConfiguration.CreditsFromCW)
            chkIsTaxProcurementFreight.Checked = Convert.ToBoolean(aConfiguration.IsTaxableProcurementFreight)
            chkTruncateItemDescription.Checked = Convert.ToBoolean(aConfiguration.TruncateItemDescription)
            cboInvoiceDetailOption.Value = aConfiguration.InvoiceSummaryOnly

            chkIsAddMYOBCustomerCards.Checked = Convert.ToBoolean(aConfiguration.IsAddMYOBCustomerCards)
            chkIsAddMYOBSupplierCards.Checked = Convert.ToBoolean(aConfiguration.IsAddMYOBSupplierCards)
            chkIsAddMYOBEmployeeAsSupplierCards.Checked = Convert.ToBoolean(aConfiguration.IsAddMYOBEmployeeAsSupplierCards)
            chkIsAddMYOBItems.Checked = Convert.ToBoolean(aConfiguration.IsAddMYOBItemCard)
            txtSupplierCardPrefix.Text = aConfiguration.SupplierCardPrefix
            chkTruncateCardId.Checked = aConfiguration.IsTruncateCardId

            txtProjectNameDelima.Text = Convert.ToString(aConfiguration.ProjectNameDelimiter)
            txtJobNumberFormat.Text = aConfiguration.JobNumberFormat
            optProductID.Value = aConfiguration.ItemID
            chkIsUseLocation.Checked = aConfiguration.IsUseLocation
            txtSaleLocationID.Value = aConfiguration.SaleLocationID
            cboExportPurchases.Value = aConfiguration.ExportPurchasesAS
            cboPurchaseDeliveryStatus.Value = aConfiguration.PurchaseDeliveryStatus
            cboPurchaseExportOptions.Value = aConfiguration.ExportInventoryAS
            txtPurchaseLocationID.Text = aConfiguration.PurchaseLocationID
            chkIsUsePaymentTerm.Checked = aConfiguration.IsUsePaymentTerm
            ' The payment term button is shown only when payment terms are in use, matching the
            ' checkbox.
            If (aConfiguration.IsUsePaymentTerm) Then
                btnPaymentTerm.Visible = True
            Else
                btnPaymentTerm.Visible = False
            End If
            chkTruncatePurchaseNumber.Checked = aConfiguration.TruncatePurchaseNumber

            cboExportExpenses.Value = aConfiguration.ExportServicePurchaseExpensesAs
            cboExpenseDeliveryStatus.Value = aConfiguration.ExpenseServicePurchaseDeliveryStatus
            cboExpenseExportOptions.Value = aConfiguration.ExportExpenseAs

            optCategory.Value = aConfiguration.UseCategory
            txtCategoryText.Value = aConfiguration.CategoryText
            optPurchaseOrderDateOption.Value = aConfiguration.PurchaseOrderDateOption
            optSupplierInvoiceNumberOption.Value = aConfiguration.PurchaseSupplierInvoiceNumberOption
            chkDebugLogging.Checked = aConfiguration.IsLoggingEnabled

            txtCWSite.Text = aConfiguration.VelriRenSite
            txtCWCompanyID.Text = aConfiguration.VelriRenCompanyID
            Dim aVelriRenAPIVersion As String = aConfiguration.VelriRenAPIVersion
            ' Only "1.0" and "2.5" have radio buttons; any other stored value selects 1.0.
            Select Case (aVelriRenAPIVersion)
                Case "1.0"
                    rdoAPIVersion1_0.Checked = True
                Case "2.5"
                    rdoAPIVersion2_5.Checked = True
                Case Else
                    rdoAPIVersion1_0.Checked = True
            End Select
            txtCWUsername.Text = aConfiguration.VelriRenUserName
            txtCWPassword.Text = aConfiguration.VelriRenPassword
            txtCWPublicKey.Text = aConfiguration.VelriRenPublicAPIKey
            txtCWPrivateKey.Text = aConfiguration.VelriRenPrivateAPIKey
        Else
            lblMYOBConnectionStatus.Text = String.Empty
            _TestConnectionPassed = False
            _TestCWConnectionPassed = False
        End If
        ' Cleared only after every control is filled, so the change handlers that fire during
        ' loading leave the connection flags alone. From here on, user edits reset them.
        _IsReadConfig = False
    End Sub

    ''' <summary>
    ''' The MYOB version list is not filled here; it is built by PopulateMyobVersion once a country
    ''' is chosen.
    ''' </summary>
    Private Sub PopulateComboBox()
        PopulateExportSales()
        PopulateExportExpenses()
        PopulateExportPurchases()
        PopulateMyobSupportedCountry()
        PopulateInvoiceDeliveryStatus()
        PopulateExpenseDeliveryStatus()
        PopulatePurchaseDeliveryStatus()
        PopulateInvoiceExportOption()
    End Sub

    Private Sub PopulateExportSales()
        ' Each Add takes the stored value first and the display text second; the stored value is
        ' what Save and ReadConfig exchange through Value.
        cboExportSales.Items.Add(Constants.SaleStatus.QuoteValue, Constants.SaleStatus.QuoteText)
        cboExportSales.Items.Add(Constants.SaleStatus.OrderValue, Constants.SaleStatus.OrderText)
        cboExportSales.Items.Add(Constants.SaleStatus.InvoiceValue, Constants.SaleStatus.InvoiceText)
    End Sub

    Private Sub PopulateExportExpenses()
        ' Expenses and purchases share the PurchaseStatus constants, so both lists offer the same
        ' three choices with the same stored values.
        cboExportExpenses.Items.Add(Constants.PurchaseStatus.QuoteValue, Constants.PurchaseStatus.QuoteText)
        cboExportExpenses.Items.Add(Constants.PurchaseStatus.OrderValue, Constants.PurchaseStatus.OrderText)
        cboExportExpenses.Items.Add(Constants.PurchaseStatus.BillValue, Constants.PurchaseStatus.BillText)
    End Sub

    Private Sub PopulateExportPurchases()
        cboExportPurchases.Items.Add(Constants.PurchaseStatus.QuoteValue, Constants.PurchaseStatus.QuoteText)
        cboExportPurchases.Items.Add(Constants.PurchaseStatus.OrderValue, Constants.PurchaseStatus.OrderText)
        cboExportPurchases.Items.Add(Constants.PurchaseStatus.BillValue, Constants.PurchaseStatus.BillText)
    End Sub

    Private Sub PopulateInvoiceDeliveryStatus()
        ' The invoice, expense and purchase delivery lists hold the same four entries in the same
        ' order, so a stored status means the same thing on every tab.
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    Private Sub PopulateExpenseDeliveryStatus()
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboExpenseDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    Private Sub PopulatePurchaseDeliveryStatus()
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.TobeprintedValue, Constants.DeliveryStatus.TobeprintedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBeEmailedValue, Constants.DeliveryStatus.ToBeEmailedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.ToBePrintedAndEmailedValue, Constants.DeliveryStatus.ToBePrintedAndEmailedText)
        cboPurchaseDeliveryStatus.Items.Add(Constants.DeliveryStatus.AlreadyPrintedOrSentValue, Constants.DeliveryStatus.AlreadyPrintedOrSentText)
    End Sub

    Private Sub PopulateInvoiceExportOption()

        ' Fills three separate combos; the expense combo gets a single option, so service
        ' purchases are the only choice there.
        cboInvoiceExportOptions.Items.Add(WebRequests.Enums.InvoiceExportOptions.ItemSales, "Item Sales")
        cboInvoiceExportOptions.Items.Add(WebRequests.Enums.InvoiceExportOptions.ServiceSales, "Service Sales")

        cboExpenseExportOptions.Items.Add(WebRequests.Enums.ExpenseExportOptions.ServicePurchases, "Service Purchases")

        cboPurchaseExportOptions.Items.Add(WebRequests.Enums.PurchaseExportOptions.ItemPurchases, "Item Purchases")
        cboPurchaseExportOptions.Items.Add(WebRequests.Enums.PurchaseExportOptions.ServicePurchases, "Service Purchases")

    End Sub

    Private Sub PopulateMyobSupportedCountry()
        ' The codes "AUS" and "NZ" are the exact strings PopulateMyobVersion compares against. A
        ' new country needs both an entry here and a branch there.
        cboCountry.Items.Add("AUS", "Australia")
        cboCountry.Items.Add("NZ", "New Zealand")
    End Sub

    Private Sub PopulateMyobVersion(ByVal oCountry As String)
        ' The comparison is exact and case-sensitive: "aus" or an empty value matches neither
        ' branch, and the version list stays unchanged.
        If (oCountry = "AUS") Then
            PopulateMyobAustraliaVersion()
        ElseIf (oCountry = "NZ") Then
            PopulateMyobNewZealandVersion()
        End If
    End Sub

    Private Sub PopulateMyobAustraliaVersion()
        ' Clearing first lets this run on every country change without stacking entries. The
        ' Australian list has twelve entries, with separate keys for v19.0–v19.12 and v19.13+.
        cboMyobVersion.Items.Clear()
        cboMyobVersion.Items.Add("Enterprise6", "Enterprise v6")
        cboMyobVersion.Items.Add("Enterprise65", "Enterprise v6.5")
        cboMyobVersion.Items.Add("Premier12", "Premier v12")
        cboMyobVersion.Items.Add("Premier125", "Premier v12.5")
        cboMyobVersion.Items.Add("Accounting18", "Accounting/Plus v18")
        cboMyobVersion.Items.Add("Accounting185", "Accounting/Plus v18.5")
        cboMyobVersion.Items.Add("Enterprise19", "AccountRight Enterprise v19.0 - v19.12")
        cboMyobVersion.Items.Add("Premier19", "AccountRight Premier v19.0 - v19.12")
        cboMyobVersion.Items.Add("Accounting19", "AccountRight Plus v19.0 - v19.12")
        cboMyobVersion.Items.Add("Enterprise1913", "AccountRight Enterprise v19.13 +")
        cboMyobVersion.Items.Add("Premier1913", "AccountRight Premier v19.13 +")
        cboMyobVersion.Items.Add("Accounting1913", "AccountRight Plus v19.13 +")
    End Sub

    Private Sub PopulateMyobNewZealandVersion()
        ' The six New Zealand entries reuse the Australian keys for shared versions, so a saved
        ' "Premier19" still shows after switching country. Keys found only in the Australian list,
        ' such as "Enterprise65" or "Accounting1913", have no entry here.
        cboMyobVersion.Items.Clear()
        cboMyobVersion.Items.Add("Enterprise6", "Enterprise v6")
        cboMyobVersion.Items.Add("Premier12", "Premier v12")
        cboMyobVersion.Items.Add("Accounting18", "Accounting/Plus v18")
        cboMyobVersion.Items.Add("Enterprise19", "AccountRight Enterprise v19")
        cboMyobVersion.Items.Add("Premier19", "AccountRight Premier v19")
        cboMyobVersion.Items.Add("Accounting19", "AccountRight Plus v19")
    End Sub

#End Region

End Class
