Imports VelriRen.MyobLiveIntegration.CW
Imports Xunit

''' <summary>
''' Each test starts its own server inside a Using block, so documents posted by UpdateBatch in one
''' test never affect another.
''' </summary>
Public Class WebRequestEngineTests

    ''' <summary>
    ''' All calls share one thru date, so every test sees the same unposted documents.
    ''' </summary>
    Private Shared ReadOnly ThruDate As New Date(2024, 6, 30)

    <Fact>
    Public Sub TestConnection_ReadsTheUnpostedInvoices()
        Using psa As New PsaStandIn()
            Dim result = psa.Engine().TestConnection(ThruDate, "")
            Assert.False(result.IsError, result.ErrorMessage)
            ' The connection test's XmlDoc holds the unposted invoices as rows of a table named
            ' UnpostedInvoices, and the sample data holds two.
            Assert.Equal(2, result.XmlDoc.SelectNodes("/PsaData/table[@name='UnpostedInvoices']/row").Count)
        End Using
    End Sub

    <Fact>
    Public Sub TestConnection_WithAWrongKey_FailsWithTheConnectionMessage()
        Using psa As New PsaStandIn()
            ' With a private key the server does not accept, the fixed connection message must
            ' still carry the HTTP 401 status.
            Dim result = psa.Engine(privateKey:="wrong").TestConnection(ThruDate, "")
            Assert.True(result.IsError)
            Assert.StartsWith("Unable to connect to VelriRen PSA.", result.ErrorMessage)
            Assert.Contains("401", result.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub GetCreateBatch_HoldsTheSampleDocumentsAndTheValidatorsResults()
        Using psa As New PsaStandIn()
            ' Batch ID "B1" is used with the same flags as the other calls.
            Dim batch = psa.Engine().GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "").Batch
            Dim repository As New SampleRepository()

            Dim invoices = batch.InvoiceDataset
            Assert.Equal({"INV1001", "INV1002"}, invoices.Transaction.Select(Function(t) t.DocumentNumber))
            Assert.Equal(5, invoices.TransactionDetail.Count)
            Dim acme = invoices.Transaction(0)
            Assert.Equal("CUST001", acme.CustomerRow.AccountNumber)
            Dim router = acme.GetTransactionDetailRows().First(Function(d) d.ItemID = "RT-200")
            ' The line is priced as quantity 2 times unit price 100, giving a total of 200.
            Assert.Equal({2D, 100D, 200D}, {router.Quantity, router.ItemPrice, router.Total})
            Dim invoiceValidator As New PSAInvoiceValidator()
            For Each transaction In invoices.Transaction
                ' Each invoice is validated against SampleRepository. The first passes, and the
                ' second fails with error code ERRT008.
                invoiceValidator.TransactionValidation(transaction, repository, False)
            Next
            Assert.True(acme.IsValid, acme.ErrorMessage)
            Assert.False(invoices.Transaction(1).IsValid)
            Assert.Contains("ERRT008", invoices.Transaction(1).ErrorMessage)

            Dim expenses = batch.ExpenseDataset
            Assert.Equal(1, expenses.Expense.Count)
            Dim expenseLine = expenses.ExpenseDetail(0)
            ' A detail line's GLEntryRecID holds the IDs of its GL entries joined by commas.
            Assert.Equal("6001,6002", expenseLine.GLEntryRecID)
            Assert.Equal("6-1100", expenseLine.AccountNumber)
            Dim expenseValidator As New PSAExpenseValidator()
            expenseValidator.TransactionDetailValidation(expenseLine, repository)
            Assert.True(expenseLine.IsValid, expenseLine.ErrorMessage)

            Dim purchases = batch.InventoryDataset
            Dim order = purchases.PurchaseTransaction.Single()
            Assert.Equal("SUP001", order.VendorRow.AccountNumber)
            Assert.Equal(2, order.GetPurchaseDetailRows().Length)
            Dim inventoryValidator As New PSAInventoryValidator()
            Dim routers = order.GetPurchaseDetailRows().First(Function(d) d.GLTypeID = "PI")
            ' Items is cleared so the RT-200 lookup fails, and the item-purchase line must then
            ' report the missing item.
            repository.Items.Clear()
            inventoryValidator.TransactionDetailValidation(routers, repository, Enums.PurchaseExportOptions.ItemPurchases, False)
            Assert.False(routers.IsValid)
            Assert.Contains("Item Number 'RT-200' does not exist in MYOB.", routers.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub GetCreateBatch_WhereTheDecimalSeparatorIsAComma_ReadsTheAmounts()
        Using psa As New PsaStandIn()
            Dim batch As Batch = Nothing
            ' The batch is fetched under de-DE, where the comma is the decimal separator. The same
            ' 2, 100 and 200 are expected, so the amounts are parsed independently of culture.
            InCommaCulture(Sub() batch = psa.Engine().GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "").Batch)
            Dim router = batch.InvoiceDataset.TransactionDetail.First(Function(d) d.ItemID = "RT-200")
            Assert.Equal({2D, 100D, 200D}, {router.Quantity, router.ItemPrice, router.Total})
        End Using
    End Sub

    <Fact>
    Public Sub GetCreateBatch_OverGL25_SendsABatchIDHoldingAmpersandPlusAndEqualsAsItIs()
        Using psa As New PsaStandIn()
            ' Over the 2.5 API, a batch ID containing &, + and = must come back unchanged, so it
            ' has to be encoded in the request.
            Dim batch = psa.Engine(apiVersion:="2.5").GetCreateBatch(ThruDate, "Other", "R&D+Ops=1", True, True, True, "").Batch
            Assert.Equal("R&D+Ops=1", batch.GLExportInfo.GLBatchID)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateBatch_PostsTheDocumentsSoTheyAreNotFetchedAgain()
        Using psa As New PsaStandIn()
            Dim engine = psa.Engine()
            ' Batch B1 is created first so that UpdateBatch has a batch to post into.
            engine.GetCreateBatch(ThruDate, "Other", "B1", True, True, True, "")
            Dim posted As New Dictionary(Of String, List(Of String)) From {{"INV1001", New List(Of String) From {"5011", "5012", "5013"}}}

            Dim result = engine.UpdateBatch("Other", "B1", True, False, False, posted)

            Assert.False(result.IsError, result.ErrorMessage)
            Dim next_ = engine.GetCreateBatch(ThruDate, "Other", "B2", True, True, True, "").Batch
            ' After INV1001 is posted, the next batch holds only INV1002, and the connection test
            ' shows one row.
            Assert.Equal({"INV1002"}, next_.InvoiceDataset.Transaction.Select(Function(t) t.DocumentNumber))
            Assert.Equal(1, engine.TestConnection(ThruDate, "").XmlDoc.SelectNodes("//row").Count)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateBatch_OfPostedDocuments_ReturnsThePsaErrorWithTheDocument()
        Using psa As New PsaStandIn()
            Dim engine = psa.Engine()
            Dim posted As New Dictionary(Of String, List(Of String)) From {{"INV1002", New List(Of String) From {"5021", "5022"}}}
            ' The first posting succeeds. Posting the same record IDs again must fail.
            engine.UpdateBatch("Other", "B1", True, False, False, posted)

            Dim again = engine.UpdateBatch("Other", "B1", True, False, False, posted)

            Assert.True(again.IsError)
            ' The error names the document as DocID, then the number, then the comma-joined IDs,
            ' followed by PSA's own reason.
            Assert.Contains("DocID:INV1002:5021,5022", again.ErrorMessage)
            Assert.Contains("Record 5021 is already posted.", again.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateBatch_OverGL25_ReturnsThePsaErrorReply()
        Using psa As New PsaStandIn()
            Dim engine = psa.Engine(apiVersion:="2.5")
            Dim posted As New Dictionary(Of String, List(Of String)) From {{"INV1001", New List(Of String) From {"5011"}}}
            ' Over 2.5 the first posting succeeds. The repeat returns PSA's reply behind the
            ' API/XML issue banner.
            Assert.False(engine.UpdateBatch("Other", "B1", True, False, False, posted).IsError)

            Dim again = engine.UpdateBatch("Other", "B1", True, False, False, posted)

            Assert.StartsWith("****VELRIREN API/XML ISSUE****", again.ErrorMessage)
            Assert.Contains("Record 5011 is already posted.", again.ErrorMessage)
        End Using
    End Sub

    <Fact>
    Public Sub UpdateInvoicePaidAmount_ChangesTheInvoicesPaidAmount()
        Using psa As New PsaStandIn()
            Dim engine = psa.Engine()
            ' Paid amounts of 100 and then 330 are sent. The result is payments 330 and balance 0,
            ' so each call replaces the paid amount, and the invoice's total is 330.
            engine.UpdateInvoicePaidAmount("INV1001", 100D, New Date(2024, 6, 1))
            engine.UpdateInvoicePaidAmount("INV1001", 330D, New Date(2024, 6, 2))

            ' The query carries literal double quotes around the number and ends with "&".
            Dim invoice = Newtonsoft.Json.Linq.JArray.Parse(psa.GetJson("finance/invoices?conditions=invoiceNumber=""INV1001""&"))(0)
            Assert.Equal({330D, 0D}, {CDec(invoice("payments")), CDec(invoice("balance"))})
        End Using
    End Sub

    <Fact>
    Public Sub UpdateInvoicePaidAmount_WhereTheDecimalSeparatorIsAComma_SendsTheAmount()
        Using psa As New PsaStandIn()
            ' A paid amount of 100.5 sent under de-DE must arrive as 100.5, so the engine has to
            ' format it independently of culture.
            InCommaCulture(Sub() psa.Engine().UpdateInvoicePaidAmount("INV1001", 100.5D, New Date(2024, 6, 1)))

            Dim invoice = Newtonsoft.Json.Linq.JArray.Parse(psa.GetJson("finance/invoices?conditions=invoiceNumber=""INV1001""&"))(0)
            Assert.Equal(100.5D, CDec(invoice("payments")))
        End Using
    End Sub

    ''' <summary>Runs the action where the decimal separator is a comma.</summary>
    Private Shared Sub InCommaCulture(action As Action)
        ' The current culture is saved and put back in Finally, so a failing action never leaves
        ' the test thread in de-DE for later code.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
