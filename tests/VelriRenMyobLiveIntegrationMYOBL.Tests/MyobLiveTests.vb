Imports System.IO
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities
Imports VelriRen.MyobLiveIntegration.MYOBLive.Helpers
Imports VelriRen.MyobLiveIntegration.MYOBLive.Presenters
Imports VelriRen.MyobLiveIntegration.MYOBLive.Views
Imports Xunit

''' <summary>
''' Runs 007 against the AccountRight stand-in on a fresh copy of its sample company file (local library at
''' http://localhost:8080/accountright).
''' </summary>
Public Class MyobLiveTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own fresh data folder.
    ''' </summary>
    Private ReadOnly _data As String = Path.Combine(Path.GetTempPath(), "myob-live-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        CopyFolder(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AccountRightData"), _data)
        ' Process-wide, so any code in this process that reads the variable sees this test's copy.
        Environment.SetEnvironmentVariable("MYOB_ACCOUNTRIGHT_DATA", _data)
    End Sub

    ''' <summary>
    ''' Runs after each test and removes that test's copy recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_data, True)
    End Sub

    Private Shared Function OpenRepository() As MyobNetRepository
        Dim service As New MyobNetConnectionService()
        Dim companyFile As New MyobCompanyFile With {.MyobUsername = "Administrator", .MyobPassword = "demo"}
        Dim library As CompanyFile = New MyobNetLibraryLoader().GetLocalFiles(service.GetFullLocalNetworkPath("http", "localhost", 8080)).Single()
        Return New MyobNetRepository(service.GetConnectionProperties(companyFile, library))
    End Function

    ''' <summary>
    ''' Minimal view for the presenter. It keeps the listed files and the last status message, and
    ''' the MyobVersions and busy-flag setters discard their values. SelectedLibraryFile returns the
    ''' first listed file, so it throws if nothing has been listed yet. The two events are never
    ''' raised.
    ''' </summary>
    Private Class CompanyFileView
        Implements ICompanyFileView
        Public Files As List(Of CompanyFile)
        Public Status As String
        Public Property Name As String Implements ICompanyFileView.Name
        Public Property IsDirty As Boolean Implements ICompanyFileView.IsDirty
        Public Property CompanyFile As MyobCompanyFile Implements ICompanyFileView.CompanyFile
        Public WriteOnly Property MyobVersions As List(Of MyobVersion) Implements ICompanyFileView.MyobVersions
            Set(value As List(Of MyobVersion))
            End Set
        End Property
        Public WriteOnly Property FilesInLibrary As List(Of CompanyFile) Implements ICompanyFileView.FilesInLibrary
            Set(value As List(Of CompanyFile))
                Files = value
            End Set
        End Property
        Public ReadOnly Property SelectedLibraryFile As CompanyFile Implements ICompanyFileView.SelectedLibraryFile
            Get
                Return Files.First()
            End Get
        End Property
        Public WriteOnly Property ShowBusySearchingForCompanyFiles As Boolean Implements ICompanyFileView.ShowBusySearchingForCompanyFiles
            Set(value As Boolean)
            End Set
        End Property
        Public Event MyobFileSaved As EventHandler Implements ICompanyFileView.MyobFileSaved
        Public Event MyobFileCancelled As EventHandler Implements ICompanyFileView.MyobFileCancelled
        Public Sub SetLibraryFilesSingleStatus(message As String) Implements ICompanyFileView.SetLibraryFilesSingleStatus
            Status = message
        End Sub
    End Class

    <Fact>
    Public Sub ListsCompanyFilesAndConnectsOnlyWithTheRightCredentials()
        Dim view As New CompanyFileView()
        Dim presenter As New NetCompanyFilePresenter(view)
        presenter.Initialise()
        ' The next line dereferences view.CompanyFile, which only the presenter can have set
        ' during Initialise. The id matches the folder under Local used by the settlement test.
        view.CompanyFile.AccountRightLiveCompanyFileId = New Guid("3f6a2c1e-8b4d-4e2a-9c7f-1a2b3c4d5e6f")
        ' The synchronous load finishes before the asserts, and it fills the company name from the
        ' one listed file.
        presenter.LoadFilesInLibrarySync()

        Assert.Equal(1, view.Files.Count)
        Assert.Equal("Clearwater Demo Pty Ltd", view.CompanyFile.CompanyName)

        view.CompanyFile.MyobUsername = "Administrator"
        view.CompanyFile.MyobPassword = "demo"
        Assert.True(presenter.ConnectToMyob().Successful)

        view.CompanyFile.MyobPassword = "wrong"
        ' The same presenter is reused, so only the changed password causes the refusal.
        Dim refused As TaskValidationResult = presenter.ConnectToMyob()
        Assert.False(refused.Successful)
        Assert.Equal("Invalid credentials", refused.ErrorMessage)

        ' A server other than this machine is not reached, so nothing is listed.
        view.CompanyFile.LibraryServer = "otherserver"
        ' With a server other than this machine, loading reports the status message instead of a
        ' file list.
        presenter.LoadFilesInLibrarySync()
        Assert.Equal("No Company Files were found.", view.Status)
    End Sub

    <Fact>
    Public Sub PasswordCorrectedOnlyInLetterCaseSignsIn()
        Dim service As New MyobNetConnectionService()
        Dim companyFile As New MyobCompanyFile With {.MyobUsername = "Administrator", .MyobPassword = "DEMO"}
        ' The uppercase password is replaced before connecting, so only the corrected value is
        ' tried.
        companyFile.MyobPassword = "demo"
        Dim library As CompanyFile = New MyobNetLibraryLoader().GetLocalFiles(service.GetFullLocalNetworkPath("http", "localhost", 8080)).Single()
        Assert.True(service.ConnectToMyob(companyFile, library).Successful)
    End Sub

    <Fact>
    Public Sub RepositoryFindsExistingRecordsAndReportsMissingOnes()
        Dim repository As MyobNetRepository = OpenRepository()

        Assert.True(repository.ExistCustomer("CUST001"))
        Assert.True(repository.ExistSupplier("SUPP001"))
        Assert.Equal("Network switch", repository.GetItem("HW100").Name)
        Assert.True(repository.ExistAccount("4-1100"))
        Assert.Equal("GST", repository.GetTaxCodeLink("GST").Code)
        ' A code absent from the sample file gives False rather than an exception.
        Assert.False(repository.ExistCustomer("CUST999"))
        ' Header accounts are never matched.
        Assert.False(repository.ExistAccount("1-0000"))
    End Sub

    <Fact>
    Public Sub RepositoryFindsAnInvoiceByItsNumber()
        Dim repository As MyobNetRepository = OpenRepository()

        Assert.True(repository.ExistInvoice("00000123"))
        Assert.False(repository.ExistInvoice("00000999"))
    End Sub

    <Fact>
    Public Sub ExportQueueInsertsInvoiceAndBillAndReportsRefusedRecord()
        Dim repository As MyobNetRepository = OpenRepository()
        Dim queue As New MyobExportQueue()
        ' The tags "1", "2" and "3" come back on result items, which lets the test tell which
        ' record was refused.
        queue.Add(New Customer With {.DisplayID = "CUST900", .CompanyName = "New Customer Ltd"}, "1")
        ' CUST900 exists only as the pending customer in this same queue, so the invoice depends
        ' on that insert.
        queue.Add(New ItemInvoice With {.Number = "00000124", .Date = New Date(2024, 4, 2),
            .Customer = New CustomerLink With {.DisplayID = "CUST900"},
            .Lines = New List(Of ItemInvoiceLine) From {New ItemInvoiceLine With {.Item = repository.GetItemLink("CONSULT"), .ShipQuantity = 2, .UnitPrice = 100, .Total = 200, .TaxCode = repository.GetTaxCodeLink("GST")}}}, "1")
        queue.Add(New ItemBill With {.Number = "PO2001", .Date = New Date(2024, 4, 3), .Supplier = repository.GetSupplierLink("SUPP001"),
            .Lines = New List(Of ItemBillLine) From {New ItemBillLine With {.Item = repository.GetItemLink("HW100"), .BillQuantity = 1, .UnitPrice = 100, .Total = 100, .TaxCode = repository.GetTaxCodeLink("GST")}}}, "2")
        ' GHOST is not in the company file, so this link is expected to make the service invoice
        ' fail.
        queue.Add(New ServiceInvoice With {.Number = "00000125", .Customer = repository.GetCustomerLinkOrDefault("GHOST"),
            .Lines = New List(Of ServiceInvoiceLine) From {New ServiceInvoiceLine With {.Account = repository.GetAccountLink("4-1200"), .Total = 50}}}, "3")

        Dim result As ExportResult = repository.ExportQueue(queue)

        ' The order differs from the order of Add calls, so ExportQueue orders records itself; the
        ' customer comes before the invoice that refers to it.
        Assert.Equal({"ItemBill", "Customer", "ItemInvoice"}, result.SuccessRecords.Select(Function(r) r.TableName).ToArray())
        Dim refused As ExportResultItem = result.ErrorRecords.Single()
        Assert.Equal("3", refused.Tag)
        Assert.Contains("GHOST", refused.FormattedErrors)
        ' Zero pending shows the refused record also leaves the queue.
        Assert.Equal(0, queue.PendingCount)

        ' A second repository reads back what was stored, apart from the writer's state.
        Dim reader As MyobNetRepository = OpenRepository()
        ' Both numbers are requested, but Single requires that only 00000124 was stored.
        Dim invoice As Invoice = reader.LoadMYOBSalesInvoice(New List(Of String) From {"00000124", "00000125"}).Single()
        ' The second success record is the new customer, so the stored invoice points at the
        ' customer created in the same export.
        Assert.Equal(result.SuccessRecords(1).UID, invoice.Customer.UID)
        Assert.Equal(result.SuccessRecords(0).UID, reader.LoadMYOBPurchaseOrder(New List(Of String) From {"PO2001"}).Single().UID)
    End Sub

    <Fact>
    Public Sub CustomerPaymentLinesAreReadForTheDateRange()
        Dim repository As MyobNetRepository = OpenRepository()

        ' Only the March range holds a payment: one line for 00000123 with 110 applied, while
        ' April returns nothing.
        Dim lines As List(Of CustomerPaymentLine) = repository.LoadMyobCustomerPaymentLines(New Date(2024, 3, 1), New Date(2024, 3, 31))
        Assert.Equal("00000123", lines.Single().Number)
        Assert.Equal(110D, lines.Single().AmountApplied)
        Assert.Empty(repository.LoadMyobCustomerPaymentLines(New Date(2024, 4, 1), New Date(2024, 4, 30)))
    End Sub

    ''' <summary>
    ''' 401 settlements, more than the service's default page, each applied to two invoices.
    ''' </summary>
    <Fact>
    Public Sub CreditSettlementsAreReadPastOnePageAndOnceEach()
        ' Template for one settlement; each copy replaces "#" with a fresh GUID, so the 401
        ' records have distinct UIDs.
        Dim settlement As String = "{""UID"":""#"",""Date"":""2024-05-02T00:00:00"",""Lines"":[{""Type"":""Invoice""},{""Type"":""Invoice""}]}"
        ' Overwrites the settlements file in this test's data copy, in the folder named by the
        ' company file id.
        File.WriteAllText(Path.Combine(_data, "Local", "3f6a2c1e-8b4d-4e2a-9c7f-1a2b3c4d5e6f", "CreditSettlement.json"),
                          "[" & String.Join(",", Enumerable.Range(0, 401).Select(Function(i) settlement.Replace("#", Guid.NewGuid().ToString()))) & "]")
        ' A count of exactly 401 shows reading went past one page and did not count any settlement
        ' once per invoice line.
        Assert.Equal(401, OpenRepository().LoadMYOBCreditSettlement(New Date(2024, 5, 1), New Date(2024, 5, 31)).Count)
    End Sub

End Class
