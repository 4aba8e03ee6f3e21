Imports System.IO
Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobLiveIntegration.BLL
Imports CW = VelriRen.MyobLiveIntegration.CW
Imports Xunit

''' <summary>
''' Runs program 2's business logic against the stand-ins: a PSA web API of its own (PsaStandIn), the
''' licence server on 127.0.0.1:8741 (always refuses) and a fresh copy of the AccountRight sample
''' company file (local library at http://localhost:8080/accountright). The configuration file is
''' written under a temporary ApplicationData folder.
''' </summary>
Public Class LiveBllTests
    Implements IDisposable

    ''' <summary>
    ''' One company file ID fills both company-ID fields of every configuration and also names the
    ''' folder under data/Local that holds the copied company file's records, which
    ''' ExportToMyobIsRefusedWithoutValidLicence reads directly.
    ''' </summary>
    Private Const CompanyFileID As String = "3f6a2c1e-8b4d-4e2a-9c7f-1a2b3c4d5e6f"
    ''' <summary>
    ''' xUnit builds a new instance for each test, and the GUID suffix gives each one its own data
    ''' and config folders, which Dispose deletes again.
    ''' </summary>
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "live-bll-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Read in the field initialiser, before New overwrites the variable, so Dispose can put back
    ''' whatever value the process had.
    ''' </summary>
    Private ReadOnly _oldConfigHome As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' Each test instance gets its own PSA server process. Its Url feeds NewConfiguration, and
    ''' Dispose stops it.
    ''' </summary>
    Private ReadOnly _psa As New PsaStandIn()

    ''' <summary>
    ''' The order matters. The company data is copied and both environment variables are set before
    ''' any Helper call runs, and the cached Helper.Configuration is cleared so a configuration
    ''' loaded by an earlier test in the same process is not reused.
    ''' </summary>
    Public Sub New()
        CopyFolder(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AccountRightData"), Path.Combine(_root, "data"))
        Environment.SetEnvironmentVariable("MYOB_ACCOUNTRIGHT_DATA", Path.Combine(_root, "data"))
        ' Helper's configuration file is placed under this folder, so every save and load in the
        ' test stays inside _root/config.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_root, "config"))
        Helper.Configuration = Nothing
    End Sub

    ''' <summary>
    ''' Dispose restores the configuration folder and clears the cached configuration before the PSA
    ''' process is stopped and the folder tree is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _oldConfigHome)
        Helper.Configuration = Nothing
        _psa.Dispose()
        ' The recursive delete removes both the copied company data and the saved configuration.
        Directory.Delete(_root, True)
    End Sub

    ''' <summary>
    ''' The profile a user sets: PSA site and keys, the MYOB server and company file, sign-in.
    ''' </summary>
    Private Function NewConfiguration() As Configuration
        ' VelriRenSite takes the URL of this test's PSA process, so the port chosen at run time is
        ' the one the BLL calls.
        Return New Configuration With {
            .VelriRenSite = _psa.Url, .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith",
            .VelriRenPassword = "psa-secret", .VelriRenPublicAPIKey = "pubkey123", .VelriRenPrivateAPIKey = "privkey456", .VelriRenAPIVersion = "3.0",
            .Scheme = "http", .LibraryServer = "localhost", .LibraryServerPort = "8080",
            .SelectedCompanyID = CompanyFileID, .AccountRightLiveCompanyFileId = CompanyFileID,
            .CompanyName = "Clearwater Demo Pty Ltd", .MyobCompanyFilePath = "Clearwater Demo Pty Ltd",
            .MyobLiveUsername = "Administrator", .MyobLivePassword = "demo",
            .MYOBGSTTaxCode = "GST", .MYOBTaxExemptCode = "FRE",
            .IsAddMYOBCustomerCards = True, .IsAddMYOBSupplierCards = True, .IsAddMYOBItemCard = True}
    End Function

    <Fact>
    Public Sub ConfigurationSavedAndLoadedKeepsPasswordsEncrypted()
        ' The configuration is saved under the profile name "Office" rather than "Default". The
        ' last assertion checks that the name list then holds both names, with Default first.
        Helper.SaveConfiguration(NewConfiguration(), "Office")

        Dim loaded As Configuration = Helper.LoadConfiguration("Office")
        ' GetConfigurationFileName() without a profile name returns the one file that holds all
        ' profiles. Its raw text is what the DoesNotContain checks search.
        Dim text As String = File.ReadAllText(Helper.GetConfigurationFileName())

        ' The loaded values must equal the plain inputs while the raw file must not contain them.
        ' So SaveConfiguration has to store the password and private key in a form that
        ' LoadConfiguration turns back.
        Assert.Equal(_psa.Url, loaded.VelriRenSite)
        Assert.Equal("localhost", loaded.LibraryServer)
        Assert.Equal("psa-secret", loaded.VelriRenPassword)
        Assert.Equal("demo", loaded.MyobLivePassword)
        Assert.Equal("privkey456", loaded.VelriRenPrivateAPIKey)
        Assert.DoesNotContain("psa-secret", text)
        Assert.DoesNotContain("privkey456", text)
        Assert.Equal({"Default", "Office"}, Helper.GetConfigNameList())
    End Sub

    <Fact>
    Public Sub ConfigurationSavedAndLoadedKeepsEmailPasswordAndCloudTokensEncrypted()
        ' The same round trip is applied to the email password and the two cloud tokens.
        Dim configuration = NewConfiguration()
        configuration.EmailPassword = "smtp-secret"
        ' UsingCloud is switched on together with the tokens it goes with.
        configuration.UsingCloud = True
        configuration.CloudAccessToken = "access-token-1"
        configuration.CloudRefreshToken = "refresh-token-2"
        Helper.SaveConfiguration(configuration, "Office")

        Dim loaded As Configuration = Helper.LoadConfiguration("Office")
        Dim text As String = File.ReadAllText(Helper.GetConfigurationFileName())

        ' Comparing the three values as one array checks them all in a single assertion and shows
        ' which one differs.
        Assert.Equal({"smtp-secret", "access-token-1", "refresh-token-2"}, {loaded.EmailPassword, loaded.CloudAccessToken, loaded.CloudRefreshToken})
        Assert.DoesNotContain("smtp-secret", text)
        Assert.DoesNotContain("access-token-1", text)
        Assert.DoesNotContain("refresh-token-2", text)
    End Sub

    ''' <summary>Payment-term rows saved as the mapping window saves them, payment terms off: the splash's load and save.</summary>
    <Fact>
    Public Sub SavingWithPaymentTermsOffRemovesThePaymentTermRows()
        ' A first save creates the file so that its XML can be edited by hand.
        Helper.SaveConfiguration(NewConfiguration(), "Default")
        Dim doc As New Xml.XmlDocument
        doc.Load(Helper.GetConfigurationFileName())
        ' Two PaymentTerm_ keys are written into appSettings through UpdateElement, the same way
        ' the mapping window writes them. NewConfiguration leaves payment terms unset.
        Helper.UpdateElement(doc.SelectSingleNode("//appSettings"), doc, "PaymentTerm_1", "Net 30,3", False)
        Helper.UpdateElement(doc.SelectSingleNode("//appSettings"), doc, "PaymentTerm_2", "Cash,1", False)
        doc.Save(Helper.GetConfigurationFileName())

        ' The load-then-save round trip is the one the splash performs. It must drop every
        ' PaymentTerm_ key, which the check on the raw file text confirms.
        Helper.SaveConfiguration(Helper.LoadConfiguration("Default"), "Default")

        Assert.DoesNotContain("PaymentTerm_", File.ReadAllText(Helper.GetConfigurationFileName()))
    End Sub

    <Fact>
    Public Sub TestMYOBConfigurationReportsLicenceRefused()
        ' A refused licence comes back as a result, not an error. ErrorMessage stays empty while
        ' the licence entity reports IsValid as False.
        Dim result = Helper.TestMYOBConfiguration(NewConfiguration(), True)

        Assert.True(String.IsNullOrEmpty(result.ErrorMessage), result.ErrorMessage)
        Assert.False(result.MyobLicenseValidationEntity.IsValid)
    End Sub

    ''' <summary>
    ''' Every BLL test retrieves with the same thru date and the same export options, so batches
    ''' from separate calls in one test can be compared.
    ''' </summary>
    Private Shared Function Retrieve(handler As FormHandlers.MainHandler) As CW.Batch
        Return handler.RetrieveDataFromCW(New Date(2024, 12, 31), True, True, True, Enums.InvoiceExportOptions.ItemSales,
                                          Enums.ExpenseExportOptions.ServicePurchases, Enums.PurchaseExportOptions.ItemPurchases,
                                          "", log4net.LogManager.GetLogger("test"))
    End Function

    ''' <summary>
    ''' The engine gets its settings from the same configuration through
    ''' GetWebRequestSettingsFromConfiguration, so the test reaches PSA exactly as the BLL would.
    ''' Both loggers write to one test logger.
    ''' </summary>
    Private Shared Function PsaEngine(configuration As Configuration) As CW.WebRequestEngine
        Return New CW.WebRequestEngine(Helper.GetWebRequestSettingsFromConfiguration(configuration)) With {
            .LoggerCore = log4net.LogManager.GetLogger("test"), .LoggerWriteXMLData = log4net.LogManager.GetLogger("test")}
    End Function

    ''' <summary>
    ''' What the PSA stand-in holds as paid on an invoice, read through its REST API.
    ''' </summary>
    Private Function PsaInvoicePayments(invoiceNumber As String) As Decimal
        ' The invoice number is wrapped in %22, the URL-encoded double quote, inside the
        ' conditions query.
        Dim invoices = Newtonsoft.Json.Linq.JArray.Parse(_psa.GetJson("finance/invoices?conditions=invoiceNumber=%22" & invoiceNumber & "%22"))
        ' An invoice that is not found reads as 0. Otherwise the first match's payments field is
        ' parsed with the invariant culture, so a dot decimal reads the same whatever the
        ' machine's culture.
        Return If(invoices.Count = 0, 0D, Decimal.Parse(CStr(invoices(0)("payments")), Globalization.CultureInfo.InvariantCulture))
    End Function

    <Fact>
    Public Sub RetrieveDataFromCWValidatesBatchAgainstCompanyFile()
        Dim configuration = NewConfiguration()
        ' With supplier cards off, a purchase whose supplier the company file lacks stays invalid,
        ' because no card is added for it.
        configuration.IsAddMYOBSupplierCards = False
        Helper.SaveConfiguration(configuration, "Default")
        Dim handler As New FormHandlers.MainHandler

        Dim batch = Retrieve(handler)

        Dim purchase = batch.InventoryDataset.PurchaseTransaction.First(Function(p) Not p.IsValid)
        ' Every invalid purchase must show up in the handler's ImportExceptions, keyed by its
        ' document number and carrying the missing-record text.
        Assert.Contains(handler.ImportExceptions, Function(e) e.ID = purchase.DocumentNumber AndAlso e.Description.Contains("does not exist in MYOB"))
    End Sub

    <Fact>
    Public Sub ExportToMyobIsRefusedWithoutValidLicence()
        Dim configuration = NewConfiguration()
        Helper.SaveConfiguration(configuration, "Default")
        Dim batch = Retrieve(New FormHandlers.MainHandler)
        Dim companyFile = Helper.RetrieveCompanyFile(configuration)
        Dim library = Helper.RetrieveLibraryFile(configuration, companyFile)
        Dim invoiceFile As String = Path.Combine(_root, "data", "Local", CompanyFileID, "ItemInvoice.json")
        ' The invoice records file is captured before the export so the test can show afterwards
        ' that nothing was written.
        Dim before As String = File.ReadAllText(invoiceFile)

        ' The export throws LicenseException, and the file is unchanged afterwards. Together these
        ' show the licence check runs before any write to the company file.
        Assert.Throws(Of LicenseException)(Function() New MyobExport(configuration).ExportToMyob(batch, New ExportExclusions, Enums.InvoiceExportOptions.ItemSales,
            Enums.ExpenseExportOptions.ServicePurchases, Enums.PurchaseExportOptions.ItemPurchases, companyFile, library, configuration, ""))
        Assert.Equal(before, File.ReadAllText(invoiceFile))
    End Sub

    ''' <summary>
    ''' ExportToMyob starts only past a valid licence, which the licence stand-in never gives, so the
    ''' export work is run here through the steps ExportToMyob joins after its check: the batch is
    ''' queued by MyobExport and written by the MYOB repository, and the written documents are posted
    ''' in the PSA batch as the main window does. Invalid documents are excluded first, as the main
    ''' window excludes them.
    ''' </summary>
    <Fact>
    Public Sub ExportWritesBatchIntoCompanyFileAndPostsPsaBatch()
        Dim configuration = NewConfiguration()
        ' The purchase is kept invalid, as in RetrieveDataFromCWValidatesBatchAgainstCompanyFile,
        ' so the exclusions step has a row to remove.
        configuration.IsAddMYOBSupplierCards = False
        configuration.ExportSalesAS = Constants.SaleStatus.InvoiceValue
        configuration.ExportPurchasesAS = Constants.PurchaseStatus.BillValue
        configuration.ExportServicePurchaseExpensesAs = Constants.PurchaseStatus.BillValue
        Helper.SaveConfiguration(configuration, "Default")
        Dim batch = Retrieve(New FormHandlers.MainHandler)
        ' Each dataset's invalid rows go into the exclusion lists. The export calls then skip
        ' them, so only valid documents are queued.
        Dim exclusions As New ExportExclusions With {
            .Invoices = batch.InvoiceDataset.Transaction.Where(Function(t) Not t.IsValid).ToList(),
            .Expenses = batch.ExpenseDataset.ExpenseTransaction.Where(Function(t) Not t.IsValid).ToList(),
            .Purchases = batch.InventoryDataset.PurchaseTransaction.Where(Function(t) Not t.IsValid).ToList()}
        Dim companyFile = Helper.RetrieveCompanyFile(configuration)
        ' This repository is used for writing. The three Export calls below only add to the queue,
        ' and nothing is written until ExportQueue runs.
        Dim repository = MyobExport.OpenRepository(companyFile, Helper.RetrieveLibraryFile(configuration, companyFile))
        Dim exporter As New MyobExport(configuration)
        Dim queue As New VelriRen.MyobLiveIntegration.MYOBLive.MyobExportQueue
        exporter.ExportInventory(batch, exclusions, repository, queue, Enums.PurchaseExportOptions.ItemPurchases)
        exporter.ExportExpenses(batch, exclusions, repository, queue, Enums.ExpenseExportOptions.ServicePurchases)
        exporter.ExportInvoices(batch, exclusions, repository, queue, Enums.InvoiceExportOptions.ItemSales)

        ' ExportQueue writes the queued documents and returns them split into success and error
        ' records.
        Dim result = repository.ExportQueue(queue)

        Dim invoices = batch.InvoiceDataset.Transaction.Where(Function(t) t.IsValid).ToList()
        Assert.NotEmpty(invoices)
        Assert.Empty(result.ErrorRecords)
        ' A second repository is opened to read the invoices back, so the check sees what the
        ' company file now holds.
        Dim written = MyobExport.OpenRepository(companyFile, Helper.RetrieveLibraryFile(configuration, companyFile)) _
            .LoadMYOBSalesInvoice(invoices.Select(Function(t) t.DocumentNumber).ToList())
        For Each invoice In invoices
            ' Each success record is matched by the transaction ID, held as a string in Tag,
            ' together with the ItemInvoice table name.
            Assert.Contains(result.SuccessRecords, Function(r) r.Tag = invoice.ID.ToString() AndAlso r.TableName = "ItemInvoice")
            Assert.Contains(written, Function(i) i.Number = invoice.DocumentNumber AndAlso i.TotalAmount = invoice.Total)
        Next
        ' Each document number maps to a one-item list holding its GLEntryRecID, the dictionary
        ' shape that UpdateBatch takes.
        Dim posted = invoices.ToDictionary(Function(t) t.DocumentNumber, Function(t) New List(Of String) From {t.GLEntryRecID})
        Dim update = PsaEngine(configuration).UpdateBatch("Other", Constants.VelriRenWebRequestParameter.GLBatchID, True, True, True, posted)
        Assert.False(update.IsError, update.ErrorMessage)
        ' A fresh retrieve must no longer return any posted invoice, which shows that PSA recorded
        ' them as posted.
        Dim after = Retrieve(New FormHandlers.MainHandler)
        Assert.DoesNotContain(after.InvoiceDataset.Transaction, Function(t) posted.ContainsKey(t.DocumentNumber))
    End Sub

    <Fact>
    Public Sub RetrieveInvoicesSendsMyobPaymentsToPsa()
        Dim configuration = NewConfiguration()
        Dim companyFile = Helper.RetrieveCompanyFile(configuration)
        Dim import As New MyobImport(configuration)

        ' The retrieve reads customer payments in the company file for the given date range and
        ' returns them as Invoice rows.
        Dim invoices = import.RetrieveInvoices(New Date(2024, 1, 1), New Date(2024, 12, 31), companyFile, Helper.RetrieveLibraryFile(configuration, companyFile))

        Assert.NotEmpty(invoices._Invoice)
        ' An empty RunLog shows that the retrieve logged no problems.
        Assert.Equal("", import.RunLog)
        For Each row As Invoice.InvoiceRow In invoices._Invoice.Rows
            ' Each row's TotalToApply is sent as that invoice's paid amount. Reading it back must
            ' give exactly that figure, so the update replaces the paid amount rather than adding
            ' to it.
            Dim result = PsaEngine(configuration).UpdateInvoicePaidAmount(row.InvoiceNumber, CDec(row.TotalToApply), row.LastPaymentDate)
            Assert.False(result.IsError, row.InvoiceNumber & ": " & result.ErrorMessage)
            Assert.Equal(CDec(row.TotalToApply), PsaInvoicePayments(row.InvoiceNumber))
        Next
    End Sub

End Class
