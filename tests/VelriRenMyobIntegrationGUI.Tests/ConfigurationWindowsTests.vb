Imports System.IO
Imports System.Linq
Imports System.Windows.Forms
Imports VelriRen.MyobIntegration
Imports VelriRen.MyobIntegration.GUI
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The configuration windows of program 1 as the user works them. The configuration file goes to a
''' folder of its own (XDG_CONFIG_HOME is where Mono's ApplicationData lies).
''' </summary>
Public Class ConfigurationWindowsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, named by a new GUID without
    ''' hyphens, so the configuration one test writes is never read by another.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "GUITests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        ' This variable is process-wide, so the assembly's CollectionBehavior attribute turns off
        ' parallel tests; otherwise two tests would redirect each other's configuration file.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _Folder)
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        ' Searches the whole control tree (the True argument) and takes the first match; a
        ' misspelt name throws IndexOutOfRangeException instead of returning Nothing.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Closes each message box the window raises (as its OK button would) and keeps its caption.</summary>
    Private Shared Function CloseMessageBoxes(captions As List(Of String)) As Timer
        ' The timer ticks on the UI thread, so boxes are only closed while the test pumps
        ' messages, through DoEvents or the message box's own modal loop.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    ' Boxes are matched by type name. ToList copies the open forms
                                    ' first because setting DialogResult closes a box, which
                                    ' changes the collection being walked.
                                    For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                        captions.Add(box.Text)
                                        box.DialogResult = DialogResult.OK
                                    Next
                                End Sub
        closer.Start()
        ' The caller owns the timer and must dispose it (the Using blocks below) to stop it.
        Return closer
    End Function

    <Fact>
    Public Sub PaymentTermMappingSavesItsFilledRows()
        Using form As New frmPaymentTermMapping
            form.Show()
            Dim grid = Find(Of Infragistics.Win.UltraWinGrid.UltraGrid)(form, "grdPaymentTermList")
            grid.Rows(0).Cells("CWPaymentTermName").Value = "Net 30"
            ' Two rows are added; row 1 stays blank, so the save has to drop it.
            Find(Of Button)(form, "btnAddRow").PerformClick()
            Find(Of Button)(form, "btnAddRow").PerformClick()
            grid.Rows(2).Cells("CWPaymentTermName").Value = "Cash"
            grid.Rows(2).Cells("MYOBPaymentTermName").Value = "1"
            Find(Of Button)(form, "btnSave").PerformClick()
        End Using

        ' The row left blank is not saved; the others keep their order, numbered without a gap.
        Dim saved = BLL.Helper.ReadPaymentTermsFromConfig().Cast(Of String()).Select(Function(term) term(0) & "," & term(1))
        Assert.Equal({"Net 30,3", "Cash,1"}, saved)
    End Sub

    <Fact>
    Public Sub SaveIsRefusedWhileTheMyobTestFailsOnTheRefusedLicence()
        ' A saved configuration naming a copy of the sample company file (stubs/start.sh makes it).
        Dim company As String = Path.Combine(_Folder, "Sample.myo")
        ' The sample company file comes from MYOB_COMPANY_FILE, or else from a fixed path under
        ' the user's profile.
        Dim sample As String = Environment.GetEnvironmentVariable("MYOB_COMPANY_FILE")
        If String.IsNullOrEmpty(sample) Then sample = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".local/share/Cyvorix/MyobSample/Sample.myo")
        ' The test works on a copy, so the sample stays unchanged; File.Copy throws if the sample
        ' is missing.
        File.Copy(sample, company)
        ' An empty file, so the configured application location names a file that exists.
        File.WriteAllText(Path.Combine(_Folder, "myobp.exe"), String.Empty)
        BLL.Helper.SaveConfiguration(New BLL.Configuration With {
            .MYOBFileLocation = company, .MYOBUserName = "Administrator", .MYOBPassword = "",
            .ApplicationLocation = Path.Combine(_Folder, "myobp.exe"), .MYOBCountry = "AUS", .MYOBVersion = "Premier19",
            .GSTTaxRate = "0.1", .MYOBGSTTaxCode = "GST", .MYOBTaxExemptCode = "FRE", .MYOBTaxCodeWhenSold = "GST", .MYOBTaxCodeWhenBought = "GST",
            .ItemID = "ProductIDOnly", .UseCategory = "DoNotUse", .ExportSalesAS = "I", .ExportPurchasesAS = "O", .ExportServicePurchaseExpensesAs = "O",
            .InvoiceDeliveryStatus = "P", .PurchaseDeliveryStatus = "P", .ExpenseServicePurchaseDeliveryStatus = "P",
            .PurchaseOrderDateOption = "podate", .PurchaseSupplierInvoiceNumberOption = "Vendor",
            .VelriRenSite = "http://127.0.0.1:9", .VelriRenCompanyID = "velriren", .VelriRenUserName = "jsmith", .VelriRenPassword = "secret",
            .VelriRenPublicAPIKey = "pubkey123", .VelriRenPrivateAPIKey = "privkey456", .VelriRenAPIVersion = "2.5"})
        ' Holds the file as it stood after the connection test, so the last assert can show that
        ' the refused save left it untouched.
        Dim saved As String = Nothing
        Dim captions As New List(Of String)

        Using form As New frmConfiguration, closer = CloseMessageBoxes(captions)
            form.Show()
            Find(Of Button)(form, "btnTestConnectionMyob").PerformClick()
            Dim errorButton = Find(Of Button)(form, "btnMYOBError")
            ' Polls at most 300 times, 100 ms apart (about 30 s), pumping messages so the test's
            ' result can reach the window. It stops as soon as the error button shows.
            For i = 1 To 300
                Application.DoEvents()
                If errorButton.Visible Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(errorButton.Visible)
            ' The company file opened; the licence was refused (only then is Update License offered).
            Assert.True(Find(Of Button)(form, "btnUpdateLicense").Visible)
            saved = File.ReadAllText(BLL.Helper.GetConfigurationFileName())

            ' The timer closes the message box that Save raises and records its caption.
            Find(Of Button)(form, "btnSave").PerformClick()

            ' Exactly one box is raised. Because the form's DialogResult is not OK, the window did
            ' not accept the save.
            Assert.Equal({"Validation Error"}, captions)
            Assert.NotEqual(DialogResult.OK, form.DialogResult)
        End Using
        Assert.Equal(saved, File.ReadAllText(BLL.Helper.GetConfigurationFileName()))
    End Sub

    <Fact>
    Public Sub SaveReportsAProjectNameDelimiterOfTwoCharacters()
        Dim captions As New List(Of String)
        Using form As New frmConfiguration, closer = CloseMessageBoxes(captions)
            form.Show()
            ' No configuration has been saved in this test, so only the delimiter differs from
            ' what the window loads by default.
            Find(Of Control)(form, "txtProjectNameDelima").Text = "--"
            Find(Of Button)(form, "btnSave").PerformClick()
            Assert.Equal({"Validation Error"}, captions)
        End Using
    End Sub

    <Fact>
    Public Sub ThePercentageFilterReadsAClearedFieldAsZero()
        ' The conversion runs from editor to value, on empty editor text.
        Dim args As New Infragistics.Win.EditorDataFilterConvertArgs(Infragistics.Win.ConversionDirection.EditorToValue, String.Empty)
        Assert.Equal(0.0, CDbl(New Helper.PercentageDataFilter().Convert(args)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The variable is cleared first; the recursive delete then removes the configuration file
        ' and any copied company file with the folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nothing)
        Directory.Delete(_Folder, True)
    End Sub
End Class
