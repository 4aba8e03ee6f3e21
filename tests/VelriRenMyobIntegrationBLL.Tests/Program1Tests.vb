Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobLiveIntegration.CW
Imports CW = VelriRen.MyobLiveIntegration.CW
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Program 1's jobs through 001 as the program joins them, against the stand-ins: the MYOB ODBC
''' driver with a copy of the sample company file, the licence server (refuses) and the PSA server.
''' The configuration file goes to a folder of its own (XDG_CONFIG_HOME is where Mono's
''' ApplicationData lies).
''' </summary>
Public Class Program1Tests
    Implements IDisposable

    ''' <summary>
    ''' Cutoff passed to GetCreateBatch as the date the batch runs through.
    ''' </summary>
    Private Shared ReadOnly ThruDate As New Date(2024, 6, 30)
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own folder, company file
    ''' copy and configuration location.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "BLLTests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Company As String = Path.Combine(_Folder, "Sample.myo")
    ''' <summary>
    ''' Set only by tests that call StartPsa; Dispose stops the process if it still runs.
    ''' </summary>
    Private _Psa As Process

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        ' XDG_CONFIG_HOME is process-wide, which is why the assembly turns off parallel test runs:
        ' two tests at once would share one configuration folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
        Dim sample As String = Environment.GetEnvironmentVariable("MYOB_COMPANY_FILE")
        If String.IsNullOrEmpty(sample) Then sample = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/Cyvorix/MyobSample/Sample.myo")
        ' Copying into the test's folder keeps writes to the company file away from the sample.
        File.Copy(sample, _Company)
        File.WriteAllText(Path.Combine(_Folder, "myobp.exe"), String.Empty)
        ' Helper.Configuration is shared static state; replacing it whole in each constructor
        ' keeps one test's changes, such as a missing file or another API version, from reaching
        ' the next.
        Helper.Configuration = New Configuration With {
            .MYOBFileLocation = _Company, .MYOBUserName = "Administrator", .MYOBPassword = "",
            .ApplicationLocation = Path.Combine(_Folder, "myobp.exe"), .MYOBCountry = "AUS", .MYOBVersion = "Premier19",
            .GSTTaxRate = "0.1", .MYOBGSTTaxCode = "GST", .MYOBTaxExemptCode = "FRE", .MYOBTaxCodeWhenSold = "GST", .MYOBTaxCodeWhenBought = "GST",
            .IsAddMYOBCustomerCards = True, .IsAddMYOBSupplierCards = True, .IsAddMYOBEmployeeAsSupplierCards = True, .IsAddMYOBItemCard = True,
            .ItemID = "ProductIDOnly", .UseCategory = "DoNotUse", .ExportSalesAS = "I", .ExportPurchasesAS = "O", .ExportServicePurchaseExpensesAs = "O",
            .InvoiceDeliveryStatus = "P", .PurchaseDeliveryStatus = "P", .ExpenseServicePurchaseDeliveryStatus = "P", .InvoiceSummaryOnly = "0",
            .PurchaseOrderDateOption = "podate", .PurchaseSupplierInvoiceNumberOption = "Vendor",
            .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith", .VelriRenPassword = "secret",
            .VelriRenPublicAPIKey = "pubkey123", .VelriRenPrivateAPIKey = "privkey456", .VelriRenAPIVersion = "3.0"}
    End Sub

    ''' <summary>Starts the PSA stand-in (its exe and data are copied beside the tests) on a free port.</summary>
    Private Sub StartPsa()
        Dim free As New TcpListener(IPAddress.Loopback, 0)
        free.Start()
        ' Port 0 asks the system for a free port; the listener is stopped at once so the server
        ' process can bind that port.
        Dim port = CType(free.LocalEndpoint, IPEndPoint).Port
        free.Stop()
        Dim here = AppDomain.CurrentDomain.BaseDirectory
        ' The exe path and the data folder are quoted so paths with spaces reach the server as
        ' single arguments.
        _Psa = Process.Start(New ProcessStartInfo("mono", $"""{Path.Combine(here, "PsaServer.exe")}"" {port} ""{Path.Combine(here, "data")}""") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        ' Later calls made through Helper.Configuration reach the server on that port.
        Helper.Configuration.VelriRenSite = $"http://127.0.0.1:{port}"
        ' Polls up to 100 times, 100 ms apart (about 10 seconds), until a TCP connect succeeds;
        ' each refused attempt raises SocketException and waits. If the server never answers, the
        ' loop ends quietly and the test goes on.
        For i = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>The engine as the main window sets it up from the configuration.</summary>
    Private Function Engine() As WebRequestEngine
        ' One logger serves both logging roles.
        Dim log = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        Return New WebRequestEngine(Helper.GetWebRequestSettingsFromConfiguration()) With {
            .LoggerCore = log, .LoggerWriteXMLData = log, .ItemID = Helper.Configuration.ItemID,
            .InvoiceSummaryOnly = Helper.Configuration.InvoiceSummaryOnly, .GSTTaxRate = Helper.Configuration.GSTTaxRate}
    End Function

    ''' <summary>
    ''' Each call builds a new connection from the current configuration, so changes a test made to
    ''' it are picked up.
    ''' </summary>
    Private Function Connection() As MyobFileConnection
        Return New MyobFileConnection(Helper.GetMyobConnectionPropertiesFromConfiguration(Helper.Configuration))
    End Function

    ''' <summary>
    ''' Opens its own connection, so counts see whatever earlier connections wrote and closed.
    ''' </summary>
    Private Function Count(sql As String) As Integer
        Using conn = Connection()
            conn.Open()
            Return conn.ReadDataTable(sql).Rows.Count
        End Using
    End Function

    <Fact>
    Public Sub ConfigurationRoundTripsWithItsPasswordsEncrypted()
        Helper.Configuration.MYOBPassword = "myob-secret"
        Helper.SaveConfiguration(Helper.Configuration)

        Dim file As String = Helper.GetConfigurationFileName()
        ' The file lies under the test folder, showing the configuration location follows
        ' XDG_CONFIG_HOME.
        Assert.StartsWith(_Folder, file)
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains(_Company, text)
        ' The password secret is looked for with its closing quote, as it would stand as a quoted
        ' attribute value.
        For Each secret In {"myob-secret", "secret""", "privkey456"}
            Assert.DoesNotContain(secret, text)
        Next
        Dim loaded = Helper.LoadConfiguration()
        ' Passwords and the private key read back decrypted; ExportInvoiceAs, never set here,
        ' loads as ItemSales.
        Assert.Equal({"myob-secret", "secret", "privkey456", _Company, "Premier19", "ItemSales"},
                     {loaded.MYOBPassword, loaded.VelriRenPassword, loaded.VelriRenPrivateAPIKey, loaded.MYOBFileLocation, loaded.MYOBVersion, loaded.ExportInvoiceAs})
        Assert.True(loaded.IsAddMYOBCustomerCards)
    End Sub

    ''' <summary>Payment-term rows saved as the mapping window saves them, payment terms off: the splash's load and save.</summary>
    <Fact>
    Public Sub SavingWithPaymentTermsOffRemovesThePaymentTermRows()
        Helper.SaveConfiguration(Helper.Configuration)
        Dim doc As New Xml.XmlDocument
        doc.Load(Helper.GetConfigurationFileName())
        ' Two PaymentTerm rows are added to appSettings in the saved file, in the form the mapping
        ' window stores them.
        Helper.UpdateElement(doc.SelectSingleNode("//appSettings"), doc, "PaymentTerm_1", "Net 30,3", False)
        Helper.UpdateElement(doc.SelectSingleNode("//appSettings"), doc, "PaymentTerm_2", "Cash,1", False)
        doc.Save(Helper.GetConfigurationFileName())

        ' Loading and saving with payment terms off must drop those rows.
        Helper.SaveConfiguration(Helper.LoadConfiguration(""))

        Assert.DoesNotContain("PaymentTerm_", IO.File.ReadAllText(Helper.GetConfigurationFileName()))
    End Sub

    <Fact>
    Public Sub TestMYOBConfigurationOpensTheCompanyFileAndTheLicenceIsRefused()
        Dim result = Helper.TestMYOBConfiguration(Helper.Configuration, True)

        ' An empty error message means the company file was opened; the licence result is the
        ' server's refusal, with no expiry.
        Assert.Equal(String.Empty, result.ErrorMessage)
        Assert.False(result.MyobLicenseValidationEntity.IsValid)
        Assert.Equal(Date.MinValue, result.MyobLicenseValidationEntity.ExpiryDateUtc)
    End Sub

    <Fact>
    Public Sub TestMYOBConfigurationOfAMissingCompanyFileTriesNoConnection()
        Helper.Configuration.MYOBFileLocation = Path.Combine(_Folder, "Missing.myo")
        Helper.Configuration.MYOBVersion = "Premier7"

        Dim result = Helper.TestMYOBConfiguration(Helper.Configuration, True)

        ' Both problems come in one message, the file first and the version second, each sentence
        ' followed by NewLine.
        Assert.Equal($"MYOB Company File '{Helper.Configuration.MYOBFileLocation}' does not exist.{Environment.NewLine}Please select Myob Version.{Environment.NewLine}", result.ErrorMessage)
    End Sub

    <Fact>
    Public Sub TestVelriRenConnectionSucceedsAndFailsOnAWrongKey()
        StartPsa()
        Dim c = Helper.Configuration
        ' Correct keys give an empty or Nothing message.
        Assert.True(String.IsNullOrEmpty(Helper.TestVelriRenConnection(c.VelriRenUserName, c.VelriRenPassword, c.VelriRenSite, c.VelriRenCompanyID, "1", c.VelriRenPublicAPIKey, c.VelriRenPrivateAPIKey, c.VelriRenAPIVersion)))

        Dim message = Helper.TestVelriRenConnection(c.VelriRenUserName, c.VelriRenPassword, c.VelriRenSite, c.VelriRenCompanyID, "1", c.VelriRenPublicAPIKey, "wrong", c.VelriRenAPIVersion)
        ' A wrong private key gives a message beginning with the connection failure text.
        Assert.StartsWith("Unable to connect to VelriRen PSA.", message)
    End Sub

    <Fact>
    Public Sub ExportToMyobIsRefusedByTheLicenceCheck()
        StartPsa()
        ' The short overload takes no connection; .Batch is the fetched batch.
        Dim batch = Engine().GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "").Batch
        Dim worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}

        Using conn = Connection()
            conn.Open()
            ' ExportToMyob checks the licence first and throws LicenseException, whose message
            ' says the licence has expired.
            Dim refusal = Assert.Throws(Of Cyvorix.Framework.LicenseValidator.LicenseException)(Function() New MyobExport(Helper.Configuration).ExportToMyob(batch, New ExportExclusions, conn, worker,
                CW.Enums.InvoiceExportOptions.ServiceSales, CW.Enums.ExpenseExportOptions.ServicePurchases, CW.Enums.PurchaseExportOptions.ItemPurchases))
            Assert.Contains("has expired", refusal.Message)
        End Using
        ' The refusal leaves no INV sales in the company file.
        Assert.Equal(0, Count("SELECT * FROM Sales WHERE InvoiceNumber LIKE 'INV%'"))
    End Sub

    ''' <summary>What ExportToMyob does behind the licence check: the mapping beside the program, the queues, the write.</summary>
    <Fact>
    Public Sub ExportWritesTheBatchsSalesAndPurchasesIntoTheCompanyFile()
        StartPsa()
        Helper.Configuration.VelriRenAPIVersion = "2.5" ' as program 1's configuration window saves it
        Dim mapping As New Xml.XmlDocument
        ' The mapping file is found from the program's exe path beside the tests.
        mapping.Load(Helper.GetMyboMappingFileName(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VelriRenMyobIntegration.exe")))
        Helper.SetMyobMapping(mapping)
        Dim batch = Engine().GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "").Batch
        Dim export As New MyobExport(Helper.Configuration)
        ' Expenses is set to an empty list rather than left as Nothing.
        Dim exclusions As New ExportExclusions With {.Expenses = New List(Of PSAExpense.ExpenseTransactionRow)}
        Dim worker As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}

        Using conn = Connection()
            conn.Open()
            Dim queue As New MyobWriteQueue
            ' The three exports add to one queue, and a single WriteQueue writes them all; no
            ' errors may result.
            export.ExportInventory(batch, exclusions, conn, queue, worker, CW.Enums.PurchaseExportOptions.ItemPurchases)
            export.ExportExpenses(batch, exclusions, conn, queue, worker, CW.Enums.ExpenseExportOptions.ServicePurchases)
            export.ExportInvoices(batch, exclusions, conn, queue, worker, CW.Enums.InvoiceExportOptions.ServiceSales)
            conn.WriteQueue(queue)
            Assert.Empty(conn.LastWriteErrors)

            Dim sales = conn.ReadDataTable("SELECT InvoiceNumber, TotalLines, TotalTax FROM Sales WHERE InvoiceNumber LIKE 'INV%' ORDER BY InvoiceNumber")
            ' INV1001 totals 300 with tax 30 (its lines of 200 and 100, taxed at a tenth) and
            ' INV1002 totals 100 with tax 10.
            Assert.Equal({"INV1001 300 30", "INV1002 100 10"}, sales.Rows.Cast(Of DataRow).Select(Function(r) $"{r("InvoiceNumber")} {r("TotalLines")} {r("TotalTax")}"))
            ' INV1001's lines are positive, its labour line on the PSA's job J100.
            Dim lines = conn.ReadDataTable("SELECT s.InvoiceNumber, l.Description, l.TaxExclusiveTotal, l.JobNumber FROM SaleLines l JOIN Sales s ON s.SaleID = l.SaleID ORDER BY l.SaleLineID")
            ' The router line has no job, leaving an empty job number after its last space.
            Assert.Equal({"Router 200 ", "Installation labour 100 J100"}, lines.Rows.Cast(Of DataRow).Where(Function(r) CStr(r("InvoiceNumber")) = "INV1001").Select(Function(r) $"{r("Description")} {r("TaxExclusiveTotal")} {r("JobNumber")}"))
            Assert.Equal(1, conn.ReadDataTable("SELECT * FROM Customers WHERE CardIdentification = 'CUST001'").Rows.Count)
            ' Two purchases belong to suppliers other than OFFSUP.
            Assert.Equal(2, conn.ReadDataTable("SELECT * FROM Purchases WHERE CardRecordID IN (SELECT CardRecordID FROM Suppliers WHERE CardIdentification <> 'OFFSUP')").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub RetrieveInvoicesReadsThePaymentsAndThePaidAmountReachesThePsa()
        StartPsa()
        ' MYOB has received 330 for the PSA's invoice INV1001 (sale 4 of the company file copy).
        Using odbc As New Odbc.OdbcConnection($"Driver={{MYOAU1001}};DATABASE={_Company}")
            odbc.Open()
            ' Sale 4 totals 300 plus 30 tax with 330 paid, and payment 2 receives 330 and applies
            ' it all to sale 4.
            For Each statement In {"INSERT INTO Sales (SaleID, CardRecordID, InvoiceNumber, InvoiceDate, InvoiceStatusID, TotalLines, TotalTax, TotalPaid) VALUES (4, 1, ?, '2013-03-05', 'C', 300, 30, 330)",
                             "INSERT INTO CustomerPayments (CustomerPaymentID, CardRecordID, TransactionDate, AmountReceived) VALUES (2, 1, '2013-03-25', ?)",
                             "INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (2, 4, ?)"}
                Using command As New Odbc.OdbcCommand(statement, odbc)
                    ' Each statement has one parameter: the invoice number INV1001 for the sale,
                    ' 330 for the payment and its line.
                    command.Parameters.AddWithValue("p", If(statement.StartsWith("INSERT INTO Sales"), CObj("INV1001"), CObj(330)))
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using

        Dim invoices As Invoice
        Using conn = Connection()
            conn.Open()
            invoices = New MyobImport(Helper.Configuration).RetrieveInvoices(New Date(2013, 3, 1), New Date(2013, 3, 31), conn)
        End Using
        ' Three invoices come back in this order, and INV1001 shows the 330 applied.
        Assert.Equal({"00000101", "INV1001", "00000102"}, invoices._Invoice.Select(Function(r) r.InvoiceNumber))
        Assert.Equal({330.0, 330.0, 50.0}, invoices._Invoice.Select(Function(r) r.TotalToApply))

        ' As the main window does: each amount goes to the PSA under the number without leading zeroes.
        Dim paid = invoices._Invoice(1)
        Dim result = Engine().UpdateInvoicePaidAmount(Helper.RemoveLeadingZeroes(paid.InvoiceNumber), CDec(paid.TotalToApply), paid.LastPaymentDate)
        ' The error message is shown if the update fails.
        Assert.False(result.IsError, result.ErrorMessage)
        Using client As New WebClient()
            ' Basic authentication built from the company ID and public key joined by + with the
            ' private key after the colon, matching the configuration.
            client.Headers.Add("Authorization", "Basic " & Convert.ToBase64String(Text.Encoding.ASCII.GetBytes("velriren+pubkey123:privkey456")))
            ' The invoice is looked up on the server by number and the first match is taken.
            Dim invoice = Newtonsoft.Json.Linq.JArray.Parse(client.DownloadString($"{Helper.Configuration.VelriRenSite}/v4_6_release/apis/3.0/finance/invoices?conditions=invoiceNumber=""INV1001""&"))(0)
            ' 330 recorded as paid leaves a balance of 0.
            Assert.Equal({330D, 0D}, {CDec(invoice("payments")), CDec(invoice("balance"))})
        End Using
    End Sub

    ''' <summary>The sample's credit note, paid in the range, settles 12 on one sale and 10 on another: each sale gains its own line.</summary>
    <Fact>
    Public Sub RetrieveInvoicesAddsEachSettlementLineOfACreditNote()
        Using odbc As New Odbc.OdbcConnection($"Driver={{MYOAU1001}};DATABASE={_Company}")
            odbc.Open()
            ' Sale 3 is marked paid -22 with a payment line of -22, its existing settlement is set
            ' to 12, and a new one settles 10 on sale 1.
            For Each statement In {"UPDATE Sales SET TotalPaid = -22 WHERE SaleID = 3", "INSERT INTO CustomerPaymentLines (CustomerPaymentID, SaleID, AmountApplied) VALUES (1, 3, -22)",
                             "UPDATE SettledCreditLines SET AmountSettled = 12", "INSERT INTO SettledCreditLines (SettledCreditID, SaleID, AmountSettled) VALUES (1, 1, 10)"}
                Using command As New Odbc.OdbcCommand(statement, odbc)
                    command.ExecuteNonQuery()
                End Using
            Next
        End Using

        Using conn = Connection()
            conn.Open()
            Dim invoices = New MyobImport(Helper.Configuration).RetrieveInvoices(New Date(2013, 3, 1), New Date(2013, 3, 31), conn)
            ' The three totals are compared in retrieval order.
            Assert.Equal({340.0, 62.0, -44.0}, invoices._Invoice.Select(Function(r) r.TotalToApply))
        End Using
    End Sub

    ''' <summary>
    ''' As the main window retrieves: the PSA batch is fetched and each document validated against the company
    ''' file. Item RT-200 is in no sample company file; job J100 is.
    ''' </summary>
    <Fact>
    Public Sub GetCreateBatchValidatesTheBatchAgainstTheCompanyFile()
        StartPsa()
        Helper.Configuration.VelriRenAPIVersion = "2.5" ' as program 1's configuration window saves it
        ' The settings are read once and used both for the client token and for the batch call.
        Dim settings = Helper.GetWebRequestSettingsFromConfiguration()
        Dim psa = Engine()
        Dim batch As Batch
        Using conn = Connection()
            conn.Open()
            ' This overload takes the open connection and checks each document against the company
            ' file.
            batch = psa.GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "", Nothing, Nothing, conn, psa.GetClientToken(settings), settings,
                CW.Enums.InvoiceExportOptions.ItemSales, CW.Enums.ExpenseExportOptions.ServicePurchases, CW.Enums.PurchaseExportOptions.ItemPurchases)
        End Using

        Dim invoice = batch.InvoiceDataset.Transaction.Single(Function(t) t.DocumentNumber = "INV1001")
        Assert.False(invoice.IsValid)
        Assert.Contains("Item Number 'RT-200' does not exist in MYOB.", invoice.ErrorMessage)
        ' J100 exists in the company file, so it is not reported.
        Assert.DoesNotContain("J100", invoice.ErrorMessage)
        Assert.Contains("Job Number 'J200' does not exist in MYOB.", batch.InvoiceDataset.Transaction.Single(Function(t) t.DocumentNumber = "INV1002").ErrorMessage)
        Dim purchase = batch.InventoryDataset.PurchaseTransaction.Single(Function(t) t.DocumentNumber = "PO2001")
        Assert.Contains("Item Number 'RT-200' does not exist in MYOB.", purchase.ErrorMessage)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' HasExited is checked first, since Kill on a process that has already exited throws.
        If _Psa IsNot Nothing AndAlso Not _Psa.HasExited Then _Psa.Kill()
        ' Clearing the variable keeps the folder, about to be deleted, from being used after this
        ' test.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        ' Deletes the folder with the company copy and the configuration, recursively.
        Directory.Delete(_Folder, True)
    End Sub
End Class
