Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports VelriRen.MyobLiveIntegration.BLL
Imports frmMain = VelriRen.MyobLiveIntegration.GUI.frmMain
Imports Xunit

' The tests share the process's environment (configuration folder, company file data), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Program 2's main window as the start opens it once the splash check is done, with the licence
''' the MYOB test found (the licence stand-in refuses it). Each test has its own PSA stand-in, a
''' copy of the AccountRight stand-in's sample company file and its own configuration folder.
''' </summary>
Public Class LiveGuiTests
    Implements IDisposable

    Private Const CompanyFileID As String = "3f6a2c1e-8b4d-4e2a-9c7f-1a2b3c4d5e6f"
    Private ReadOnly _root As String = Path.Combine(Path.GetTempPath(), "live-gui-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Psa As New PsaStandIn()
    ''' <summary>The dialogs the window raised, as what each shows, each closed.</summary>
    Private ReadOnly _Dialogs As New List(Of String)
    Private _Closer As Timer
    Private _Context As WindowContext

    Public Sub New()
        CopyFolder(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AccountRightData"), Path.Combine(_root, "data"))
        Environment.SetEnvironmentVariable("MYOB_ACCOUNTRIGHT_DATA", Path.Combine(_root, "data"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(_root, "config"))
        Dim configuration = NewConfiguration()
        configuration.VelriRenSite = _Psa.Url
        Helper.SaveConfiguration(configuration, "Default")
        ' As the splash check loads it.
        Helper.Configuration = Helper.LoadConfiguration("Default", "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Closer?.Dispose()
        _Psa.Dispose()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Environment.SetEnvironmentVariable("MYOB_ACCOUNTRIGHT_DATA", Nothing)
        Helper.Configuration = Nothing
        Directory.Delete(_root, True)
    End Sub

    ''' <summary>
    ''' The profile a new user fills in: PSA site and keys, the MYOB server and company file,
    ''' sign-in. Supplier cards are not added, so a purchase with an unknown supplier fails
    ''' validation.
    ''' </summary>
    Friend Shared Function NewConfiguration() As Configuration
        Return New Configuration With {
            .VelriRenSite = "http://127.0.0.1:8085", .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith",
            .VelriRenPassword = "psa-secret", .VelriRenPublicAPIKey = PsaStandIn.PublicKey, .VelriRenPrivateAPIKey = PsaStandIn.PrivateKey, .VelriRenAPIVersion = "3.0",
            .Scheme = "http", .LibraryServer = "localhost", .LibraryServerPort = "8080",
            .SelectedCompanyID = CompanyFileID, .AccountRightLiveCompanyFileId = CompanyFileID,
            .CompanyName = "Clearwater Demo Pty Ltd", .MyobCompanyFilePath = "Clearwater Demo Pty Ltd",
            .MyobLiveUsername = "Administrator", .MyobLivePassword = "demo",
            .MYOBGSTTaxCode = "GST", .MYOBTaxExemptCode = "FRE",
            .IsIncludeInvoice = True, .IsIncludeExpense = True, .IsIncludeInventory = True,
            .IsAddMYOBCustomerCards = True, .IsAddMYOBSupplierCards = False, .IsAddMYOBItemCard = True}
    End Function

    Friend Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 60)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Threading.Thread.Sleep(100)
        Loop
        Assert.True(condition(), "timed out")
    End Sub

    ''' <summary>Opens the main window as the start does after the splash check; its Load retrieves the PSA's documents on a worker.</summary>
    Private Function OpenMainWindow() As frmMain
        _Closer = CloseDialogs(_Dialogs)
        ' The splash makes this check on a worker. Here a window's context from an earlier test would take the WCF
        ' call's completion, which Mono then leaves unrun until the call times out.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim licence = Helper.TestMYOBConfiguration(Helper.Configuration, False).MyobLicenseValidationEntity
        Dim form As New frmMain With {.MyobLicenseDetail = licence}
        _Context = New WindowContext()
        Threading.SynchronizationContext.SetSynchronizationContext(_Context)
        form.Show()
        WaitForWorkers(form)
        Return form
    End Function

    ''' <summary>Pumps the message loop until the window's worker is done (it enables Search again), for at most 60 s;
    ''' its completion handler must not have thrown.</summary>
    Private Sub WaitForWorkers(form As frmMain)
        For i = 1 To 600
            Application.DoEvents()
            If form.btnSearch.Enabled Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Application.DoEvents()
        Assert.Empty(_Context.Thrown)
        Assert.True(form.btnSearch.Enabled, "The window's worker did not finish.")
    End Sub

    ''' <summary>Clicks a button (or tool strip button) of the window; a worker it starts reports back through the window's context.</summary>
    Private Sub Click(button As Object)
        Threading.SynchronizationContext.SetSynchronizationContext(_Context)
        button.PerformClick()
    End Sub

    ''' <summary>What the form would leave out of an export (its GetExcluded...Record), as document numbers.</summary>
    Private Shared Function Excluded(form As frmMain, records As String) As IEnumerable(Of String)
        Dim rows = CType(GetType(frmMain).GetMethod("GetExcluded" & records & "Record", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing), IEnumerable)
        Return rows.Cast(Of Data.DataRow).Select(Function(r) CStr(r("DocumentNumber"))).ToList()
    End Function

    ''' <summary>Every file of the company file's records, as the AccountRight stand-in keeps them.</summary>
    Private Function CompanyFileRecords() As String
        Dim folder = Path.Combine(_root, "data", "Local", CompanyFileID)
        Return String.Join(vbLf, Directory.GetFiles(folder).OrderBy(Function(f) f).Select(Function(f) Path.GetFileName(f) & File.ReadAllText(f)))
    End Function

    <Fact>
    Public Sub SearchFillsTheGridsWithEachRowValidatedAgainstTheCompanyFile()
        Using form = OpenMainWindow()
            form.grdInventory.DataSource = Nothing
            Click(form.btnSearch)
            WaitForWorkers(form)

            Dim shown = Function(grid As UltraGrid) grid.Rows.Select(Function(r) $"{r.Cells("DocumentNumber").Value} {r.Cells("IsValid").Value} {r.Cells("ExportStatus").Value}")
            Assert.Equal({"INV1001 True Pending", "INV1002 False Pending"}, shown(form.grdInvoices))
            Assert.Equal({"6001jsmi True Pending"}, shown(form.grdExpenses))
            Assert.Equal({"PO2001 False Pending"}, shown(form.grdInventory))
            ' Each invalid row holds what the company file lacks, and is shown in the error colour.
            Assert.Contains("Job Number 'J200' does not exist in MYOB.", CStr(Row(form.grdInvoices, "INV1002").Cells("ErrorMessage").Value))
            Assert.Contains("Supplier 'SUP001' does not exist in MYOB.", CStr(Row(form.grdInventory, "PO2001").Cells("ErrorMessage").Value))
            Assert.Equal(Constants.GridRowColorIndictor.ErrorRow, Row(form.grdInventory, "PO2001").Appearance.BackColor)
            Assert.Equal({"$330.00", "$55.00", "$0.00"}, {form.lblInvoiceTotalAmountForExport.Text, form.lblExpenseTotalAmountForExport.Text, form.lblPurchaseTotalAmountForExport.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ExcludeAllNoneAndTheIncludeBoxesChangeWhatExportSendsAndItsTotal()
        Using form = OpenMainWindow()
            form.utcMain.SelectedTab = form.utcMain.Tabs("UnpostedInvoices")

            Click(form.btnExcludeAll)
            Assert.Equal({"INV1001", "INV1002"}, Excluded(form, "Invoice"))
            Assert.Equal("$0.00", form.lblInvoiceTotalAmountForExport.Text)

            Click(form.btnExcludeNone)
            Assert.Empty(Excluded(form, "Invoice"))
            Assert.Equal("$330.00", form.lblInvoiceTotalAmountForExport.Text)

            ' An unticked document type sends none of its rows, and its tab is disabled.
            form.chkIncludeExpenses.Checked = False
            Assert.Equal({"6001jsmi"}, Excluded(form, "Expense"))
            Assert.False(form.utcMain.Tabs("UnpostedExpenses").Enabled)
            Assert.Empty(Excluded(form, "Invoice"))
        End Using
    End Sub

    <Fact>
    Public Sub ExportRefusesInvalidRowsAndNoRowsAndIsOtherwiseRefusedByTheLicenceCheck()
        Dim before As String = CompanyFileRecords()
        Dim unposted As String = _Psa.GetJson("finance/accounting/unpostedinvoices")
        Using form = OpenMainWindow()
            ' INV1002 and PO2001 are invalid and sent.
            Click(form.btnExport)
            Assert.Equal({"Export To MYOB: Unable to export to MYOB because the VelriRen data being exported is not valid." & Environment.NewLine & Environment.NewLine & "Please review any transactions highlighted in red before proceeding."}, _Dialogs)

            Row(form.grdInvoices, "INV1002").Cells("Exclude").Value = True
            Row(form.grdInventory, "PO2001").Cells("Exclude").Value = True
            Click(form.btnExport)
            WaitForWorkers(form)
            Dim refusal = Assert.Single(_Dialogs.Skip(1))
            Assert.StartsWith("License Invalid: LicenseException: ", refusal)
            Assert.Contains("has expired", refusal)
            Assert.Equal("Pending", Row(form.grdInvoices, "INV1001").Cells("ExportStatus").Value)

            ' With the valid rows' types unticked nothing is left to send.
            form.chkIncludeInvoices.Checked = False
            form.chkIncludeExpenses.Checked = False
            Click(form.btnExport)
            Assert.Equal("Export To MYOB: Please select at least one VelriRen transaction to export to MYOB.", _Dialogs.Last())
        End Using
        Assert.Equal(before, CompanyFileRecords())
        Assert.Equal(unposted, _Psa.GetJson("finance/accounting/unpostedinvoices"))
    End Sub

    <Fact>
    Public Sub APsaThatRefusesTheKeysIsReportedByTheWindow()
        Helper.Configuration.VelriRenPrivateAPIKey = "privkey457"
        Helper.SaveConfiguration(Helper.Configuration, "Default")
        Using form = OpenMainWindow()
            Assert.StartsWith("Error: Error retrieving data from VelriRen.", Assert.Single(_Dialogs))
        End Using
    End Sub

    <Fact>
    Public Sub ARowsStatusButtonOpensItsErrorDetails()
        Using form = OpenMainWindow()
            ClickButtonCell(form.grdInventory, Row(form.grdInventory, "PO2001"))

            Dim details = Assert.Single(_Dialogs)
            Assert.StartsWith("PO No.PO2001 ", details)
            Assert.EndsWith(": ERRINVT006 Supplier 'SUP001' does not exist in MYOB.", details)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationButtonOpensTheConfigurationWindow()
        Using form = OpenMainWindow()
            Click(form.btnConfiguration)

            Assert.Equal({"frmConfiguration: "}, _Dialogs.Select(Function(d) d.Substring(0, d.IndexOf(":") + 2)))
            Assert.True(form.btnSearch.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AProfileOfTheRetiredPsaApiVersionFailsItsConnectionTestWithTheReason()
        ' A stored version the window does not know loads as the retired one.
        Helper.Configuration.VelriRenAPIVersion = "2.0"
        Helper.SaveConfiguration(Helper.Configuration, "Default")
        _Context = New WindowContext()
        Threading.SynchronizationContext.SetSynchronizationContext(_Context)
        Using form As New VelriRen.MyobLiveIntegration.GUI.frmConfiguration()
            form.Show()
            Click(form.btnTestConnectionCW)
            WaitFor(Function()
                        Application.DoEvents()
                        Return form.btnTestConnectionCW.Enabled
                    End Function)

            Assert.Empty(_Context.Thrown)
            Assert.Contains("2.0 API connection is no longer supported", form.txtVelriRenConnectionResult.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveReportsATimerIntervalThatIsNoNumber()
        _Closer = CloseDialogs(_Dialogs)
        Using form As New VelriRen.MyobLiveIntegration.GUI.frmConfiguration()
            form.Show()
            form.txtTimerRunInterval.Text = "6O"
            form.btnSave.PerformClick()

            Assert.Contains("Timer interval is not a valid number.", _Dialogs.Last())
        End Using
    End Sub

    <Fact>
    Public Sub ThePercentageFilterReadsAClearedFieldAsZero()
        Dim args As New Infragistics.Win.EditorDataFilterConvertArgs(Infragistics.Win.ConversionDirection.OwnerToEditor, String.Empty)
        Assert.Equal(0.0, CDbl(New VelriRen.MyobLiveIntegration.GUI.Helper.PercentageDataFilter().Convert(args)))
    End Sub

    <Fact>
    Public Sub PaymentsModuleSearchListsTheCompanyFilesPayments()
        Using form = OpenMainWindow()
            form.cboModule.SelectedIndex = 1
            Assert.Equal({"InvoicePayments"}, form.utcMain.Tabs.Where(Function(t) t.Visible).Select(Function(t) t.Key))
            ' The sample company file holds a customer payment of March 2024 against invoice 00000123.
            form.dteInvoiceDateFrom.Value = New Date(2024, 3, 1)
            form.dteInvoiceDateTo.Value = New Date(2024, 3, 31)

            Click(form.btnSearch)
            WaitForWorkers(form)

            Assert.Equal({"00000123 110 Pending"}, form.grdInvoicePayments.Rows.Select(Function(r) $"{r.Cells("InvoiceNumber").Value} {r.Cells("TotalPaid").Value} {r.Cells("ExportStatus").Value}"))
            Assert.Empty(_Dialogs)
        End Using
    End Sub

End Class
