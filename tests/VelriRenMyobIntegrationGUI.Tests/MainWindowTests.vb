Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports VelriRen.MyobIntegration
Imports VelriRen.MyobIntegration.GUI
Imports Xunit

''' <summary>
''' Program 1's main window as the program opens it once the splash check is done, with the licence
''' the company file test found (the licence stand-in refuses it). Its own PSA stand-in, a copy of
''' the sample company file and a configuration folder of its own (XDG_CONFIG_HOME) for each test.
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "GUITests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Company As String = Path.Combine(_Folder, "Sample.myo")
    Private ReadOnly _Psa As New PsaStandIn()
    ''' <summary>The dialogs the window raised, as "caption: text", each closed as its OK button would.</summary>
    Private ReadOnly _Dialogs As New List(Of String)
    Private _Closer As Timer
    Private _Context As WindowContext

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
        Dim sample As String = Environment.GetEnvironmentVariable("MYOB_COMPANY_FILE")
        If String.IsNullOrEmpty(sample) Then sample = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/Cyvorix/MyobSample/Sample.myo")
        File.Copy(sample, _Company)
        File.WriteAllText(Path.Combine(_Folder, "myobp.exe"), String.Empty)
        ' Supplier cards are not added, so the PSA's supplier SUP001 (not in the sample file) is an error.
        BLL.Helper.SaveConfiguration(New BLL.Configuration With {
            .MYOBFileLocation = _Company, .MYOBUserName = "Administrator", .MYOBPassword = "",
            .ApplicationLocation = Path.Combine(_Folder, "myobp.exe"), .MYOBCountry = "AUS", .MYOBVersion = "Premier19",
            .GSTTaxRate = "0.1", .MYOBGSTTaxCode = "GST", .MYOBTaxExemptCode = "FRE", .MYOBTaxCodeWhenSold = "GST", .MYOBTaxCodeWhenBought = "GST",
            .IsAddMYOBCustomerCards = True, .IsAddMYOBEmployeeAsSupplierCards = True, .IsAddMYOBItemCard = True,
            .ItemID = "ProductIDOnly", .UseCategory = "DoNotUse", .ExportSalesAS = "I", .ExportPurchasesAS = "O", .ExportServicePurchaseExpensesAs = "O",
            .InvoiceDeliveryStatus = "P", .PurchaseDeliveryStatus = "P", .ExpenseServicePurchaseDeliveryStatus = "P", .InvoiceSummaryOnly = "0",
            .PurchaseOrderDateOption = "podate", .PurchaseSupplierInvoiceNumberOption = "Vendor",
            .IsIncludeInvoice = True, .IsIncludeExpense = True, .IsIncludeInventory = True,
            .VelriRenSite = _Psa.Url, .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith", .VelriRenPassword = "secret",
            .VelriRenPublicAPIKey = PsaStandIn.PublicKey, .VelriRenPrivateAPIKey = PsaStandIn.PrivateKey, .VelriRenAPIVersion = "3.0"})
        ' As the splash check loads it.
        BLL.Helper.Configuration = BLL.Helper.LoadConfiguration("")
    End Sub

    ''' <summary>Opens the main window as the program does after the splash check; its Load retrieves the PSA's documents on a worker.</summary>
    Private Function OpenMainWindow() As frmMain
        _Closer = CloseDialogs(_Dialogs)
        ' The splash makes this check on a worker. Here a window's context from an earlier test would take the WCF
        ' call's completion, which Mono then leaves unrun until the call times out.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim licence = BLL.Helper.TestMYOBConfiguration(BLL.Helper.Configuration, False).MyobLicenseValidationEntity
        Dim form As New frmMain With {.MyobLicenseDetail = licence}
        _Context = New WindowContext()
        Threading.SynchronizationContext.SetSynchronizationContext(_Context)
        form.Show()
        WaitForWorkers(form)
        Return form
    End Function

    ''' <summary>Pumps the message loop until the window's worker is done (it enables Search again), for at most 30 s;
    ''' its completion handler must not have thrown.</summary>
    Private Sub WaitForWorkers(form As frmMain)
        Dim search = Find(Of Control)(form, "btnSearch")
        For i = 1 To 300
            Application.DoEvents()
            If search.Enabled Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Application.DoEvents()
        Assert.True(search.Enabled, "The window's worker did not finish.")
        Assert.Empty(_Context.Thrown)
    End Sub

    ''' <summary>Clicks a button of the window; a worker it starts reports back through the window's context (Mono
    ''' puts its own in place whenever a control is made).</summary>
    Private Sub Click(form As Form, name As String)
        Threading.SynchronizationContext.SetSynchronizationContext(_Context)
        Find(Of Button)(form, name).PerformClick()
    End Sub

    Private Function Count(table As String) As Integer
        Using odbc As New Data.Odbc.OdbcConnection($"Driver={{MYOAU1001}};DATABASE={_Company}")
            odbc.Open()
            Using command As New Data.Odbc.OdbcCommand($"SELECT COUNT(*) FROM {table}", odbc)
                Return Convert.ToInt32(command.ExecuteScalar())
            End Using
        End Using
    End Function

    <Fact>
    Public Sub RetrieveFillsTheThreeGridsWithEachRowValidatedAgainstTheCompanyFile()
        Using form = OpenMainWindow()
            Dim shown = Function(grid As String) Find(Of UltraGrid)(form, grid).Rows.Select(Function(r) $"{r.Cells("DocumentNumber").Value} {r.Cells("IsValid").Value} {r.Cells("ExportStatus").Value}")
            Assert.Equal({"INV1001 True Pending", "INV1002 False Pending"}, shown("grdInvoices"))
            Assert.Equal({"6001jsmi False Pending"}, shown("grdExpenses"))
            Assert.Equal({"PO2001 False Pending"}, shown("grdInventory"))

            ' Each invalid row holds what the company file lacks, and is opened out to its lines.
            Dim invoices = Find(Of UltraGrid)(form, "grdInvoices")
            Assert.Contains("Job Number 'J200' does not exist in MYOB.", CStr(Row(invoices, "INV1002").Cells("ErrorMessage").Value))
            Assert.Contains("Member 'EMP001' does not exist in MYOB as a Supplier.", CStr(Find(Of UltraGrid)(form, "grdExpenses").Rows(0).Cells("ErrorMessage").Value))
            Assert.Contains("Supplier 'SUP001' does not exist in MYOB.", CStr(Find(Of UltraGrid)(form, "grdInventory").Rows(0).Cells("ErrorMessage").Value))
            Assert.Equal({False, True}, invoices.Rows.Select(Function(r) r.Expanded))

            Click(form, "btnCollapseAll")
            Assert.DoesNotContain(True, invoices.Rows.Select(Function(r) r.Expanded))
            Click(form, "btnExpandAll")
            Assert.DoesNotContain(False, invoices.Rows.Select(Function(r) r.Expanded))
        End Using
    End Sub

    <Fact>
    Public Sub ExcludeAllNoneAndARowsExcludeBoxChangeTheTotalToExport()
        Using form = OpenMainWindow()
            ' Only valid rows count.
            Dim invoiceTotal = Find(Of Control)(form, "lblInvoiceTotalAmountForExport")
            Assert.Equal({"$330.00", "$0.00", "$0.00"}, {invoiceTotal.Text, Find(Of Control)(form, "lblExpenseTotalAmountForExport").Text, Find(Of Control)(form, "lblPurchaseTotalAmountForExport").Text})

            Click(form, "btnExcludeAll")
            Assert.Equal("$0.00", invoiceTotal.Text)
            Click(form, "btnExcludeNone")
            Assert.Equal("$330.00", invoiceTotal.Text)

            ' The user ticks INV1001's Exclude box.
            Dim invoices = Find(Of UltraGrid)(form, "grdInvoices")
            ShownCell(Of DataGridViewCheckBoxCell)(invoices, Row(invoices, "INV1001")).Value = True
            Assert.Equal("$0.00", invoiceTotal.Text)
            Assert.Equal(True, Row(invoices, "INV1001").Cells("Exclude").Value)
        End Using
    End Sub

    <Fact>
    Public Sub TheIncludeBoxesAndInvalidRowsDecideWhetherExportStarts()
        Using form = OpenMainWindow()
            For Each box In {"chkIncludeInvoices", "chkIncludeExpenses", "chkIncludeInventory"}
                Find(Of CheckBox)(form, box).Checked = False
            Next
            Assert.DoesNotContain(True, Find(Of UltraTabControl)(form, "utcMain").Tabs.Where(Function(t) t.Visible).Select(Function(t) t.Enabled))
            Click(form, "btnExport")
            Find(Of CheckBox)(form, "chkIncludeInvoices").Checked = True
            Click(form, "btnExport")

            Assert.Equal({"Export To MYOB: Please select at least one VelriRen transaction to export to MYOB.",
                          "Export To MYOB: Unable to export to MYOB because the VelriRen data being exported is not valid." & Environment.NewLine & Environment.NewLine & "Please review any transactions highlighted in red before proceeding."}, _Dialogs)
            Assert.True(Find(Of Control)(form, "btnSearch").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub ExportIsRefusedByTheLicenceCheckAndWritesNothing()
        Dim written = Function() {Count("Sales"), Count("Purchases")}
        Dim before = written()
        Using form = OpenMainWindow()
            ' The invalid invoice excluded, expenses and inventory left out: INV1001 goes to the export.
            Dim invoices = Find(Of UltraGrid)(form, "grdInvoices")
            ShownCell(Of DataGridViewCheckBoxCell)(invoices, Row(invoices, "INV1002")).Value = True
            Find(Of CheckBox)(form, "chkIncludeExpenses").Checked = False
            Find(Of CheckBox)(form, "chkIncludeInventory").Checked = False
            Click(form, "btnExport")
            WaitForWorkers(form)

            Dim refusal = Assert.Single(_Dialogs)
            Assert.StartsWith("License Invalid: LicenseException: ", refusal)
            Assert.Contains("has expired", refusal)
            Assert.Equal("Pending", Row(invoices, "INV1001").Cells("ExportStatus").Value)
        End Using
        Assert.Equal(before, written())
    End Sub

    <Fact>
    Public Sub ARowsButtonOpensItsErrorDetails()
        Using form = OpenMainWindow()
            Dim invoices = Find(Of UltraGrid)(form, "grdInvoices")
            ClickButtonCell(invoices, Row(invoices, "INV1002"))

            Dim details = Assert.Single(_Dialogs)
            Assert.StartsWith("Invoice No.INV1002 ", details)
            Assert.EndsWith(": ERRTD002 Job Number 'J200' does not exist in MYOB.", details)
        End Using
    End Sub

    <Fact>
    Public Sub PaymentsModeListsNoMyobPaymentsAndSendsNothingWithoutALicence()
        Dim psa = _Psa.GetJson("finance/invoices")
        Using form = OpenMainWindow()
            Find(Of ComboBox)(form, "cboModule").SelectedIndex = 1
            Assert.Equal({"InvoicePayments"}, Find(Of UltraTabControl)(form, "utcMain").Tabs.Where(Function(t) t.Visible).Select(Function(t) t.Key))
            ' The sample company file holds a customer payment of March 2013.
            Find(Of DateTimePicker)(form, "dteInvoiceDateFrom").Value = New Date(2013, 3, 1)
            Find(Of DateTimePicker)(form, "dteInvoiceDateTo").Value = New Date(2013, 3, 31)

            ' The licence is checked before MYOB is read: the refused licence lists nothing, so nothing is sent.
            Click(form, "btnSearch")
            WaitForWorkers(form)
            Assert.Empty(Find(Of UltraGrid)(form, "grdInvoicePayments").Rows)
            Assert.StartsWith("License Expired: ", Find(Of ToolStrip)(form, "ToolStrip1").Items("lblMyobLicenseExpiry").Text)
            Click(form, "btnExport")
            Assert.Equal({"Export To MYOB: Please select at least one VelriRen transaction to export to MYOB."}, _Dialogs)
        End Using
        Assert.Equal(psa, _Psa.GetJson("finance/invoices"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Closer?.Dispose()
        _Psa.Dispose()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Directory.Delete(_Folder, True)
    End Sub
End Class
