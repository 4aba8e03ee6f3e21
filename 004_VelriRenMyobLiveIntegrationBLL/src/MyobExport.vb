Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale

''' <summary>
''' Writes one PSA batch into an AccountRight company file: after the licence check, the
''' non-excluded purchases, expenses and invoices are turned into cards, items and documents on
''' an export queue, and the queue is written through the MYOB repository. Each document carries
''' its PSA transaction ID as Tag, so the caller can match the results back to the batch.
''' </summary>
Public Class MyobExport
    ''' <summary>
    ''' Set once by the constructor and read by every export and queue method, for the document
    ''' kinds, tax codes, card options and tax-inclusive settings. ExportToMyob's own oConfiguration
    ''' parameter is used only for the licence check.
    ''' </summary>
    Private _Configuration As Configuration = Nothing

    ''' <summary>
    ''' Configuration supplies the tax codes, card and item options and the document kinds, and
    ''' must not be Nothing.
    ''' </summary>
    Public Sub New(oConfiguration As Configuration)
        ' The check runs before the field is set, so an instance never holds a Nothing
        ' configuration and the export methods can read _Configuration without a guard.
        If IsNothing(oConfiguration) Then
            Throw New ArgumentNullException("oConfiguration")
        End If
        _Configuration = oConfiguration
    End Sub

    ''' <summary>
    ''' Value is a percentage on the 0 to 100 scale used by the ReportProgress calls, and Message is
    ''' the status text shown with it.
    ''' </summary>
    Public Class ProgressEventArgs
        Inherits EventArgs
        Public Sub New(value As Integer, message As String)
            Me.Value = value
            Me.Message = message
        End Sub
        Public Property Value As Integer
        Public Property Message As String
    End Class

    ''' <summary>
    ''' Raised on the caller's thread through ReportProgress. A listener sees 0 with an empty
    ''' message on a licence failure, then 20, 30, 40 and 50 for the stages, then the repository's
    ''' own percentages during the write, and finally 100.
    ''' </summary>
    Public Event ProgressUpdated(sender As Object, e As ProgressEventArgs)

    Private Sub ReportProgress(value As Integer, message As String)
        RaiseEvent ProgressUpdated(Me, New ProgressEventArgs(value, message))
    End Sub

    ''' <summary>
    ''' The combined invoices number is kept by the caller for the combine option, which program 2
    ''' does not offer; it is not used here.
    ''' </summary>
    Public Function ExportToMyob(oBatch As CW.Batch, oExclusions As ExportExclusions,
                                 oInvoiceExportOption As Enums.InvoiceExportOptions,
                                 oExpenseExportOption As Enums.ExpenseExportOptions,
                                 oPurchaseExportOption As Enums.PurchaseExportOptions,
                                 oCompanyFile As Entities.MyobCompanyFile,
                                 oLibraryFile As MYOB.AccountRight.SDK.Contracts.CompanyFile,
                                 oConfiguration As Configuration,
                                 combinedInvoicesNumber As String) As ExportResult
        ' Only these three are checked here. oLibraryFile and oConfiguration go straight on to the
        ' serial lookup and the licence validator.
        If IsNothing(oBatch) Then Throw New ArgumentNullException("oBatch")
        If IsNothing(oExclusions) Then Throw New ArgumentNullException("oExclusions")
        If IsNothing(oCompanyFile) Then Throw New ArgumentNullException("oCompanyFile")

        ' The licence is checked before anything is queued or written, with the company file's
        ' serial, as the configuration test does. A failure throws LicenseException.
        Dim myLicenseValidationResult As LicenseValidationMultiEntity(Of MyobSerialMulti)
        Try
            ' The serial is prefixed with "CWiseMyobLive," before it reaches MyobSerialMulti, so a
            ' serial ABC is checked as "CWiseMyobLive,ABC".
            Dim key As String = Helper.GetMYOBLiveSerialNumber(oCompanyFile, oLibraryFile)
            myLicenseValidationResult = Helper.CreateLicenseValidator().IsLicenseValid(New MyobSerialMulti("CWiseMyobLive," & key), oConfiguration)
        Catch ex As Exception
            ' Progress is reset to 0 before the exception leaves, so a listener's progress display
            ' does not stay at an earlier value.
            ReportProgress(0, "")
            Throw New LicenseException("Unable to check your license with Cyvorix Business Solutions. You cannot perform an Export to MYOB until this problem is resolved. Please contact Cyvorix Business Solutions for more information.", ex)
        End Try
        ' A Nothing result is treated the same as an invalid licence, and both stop the export
        ' before the repository is opened.
        If myLicenseValidationResult Is Nothing OrElse Not myLicenseValidationResult.IsValid Then
            ReportProgress(0, "")
            Throw New LicenseException("Your license with Cyvorix Business Solutions has expired. You cannot perform the Export function without a valid license. Please contact Cyvorix Business Solutions to renew your license.")
        End If

        ReportProgress(20, "Export To MYOB...")
        ' The repository is opened only after the licence passes, so a cloud file's token refresh
        ' in GetConnectionProperties happens only for a licensed export.
        Dim oRepository As MyobNetRepository = OpenRepository(oCompanyFile, oLibraryFile)
        ' The queue collects every card and document before anything is written. Stages add to it
        ' in the order purchases, expenses, invoices, and within each transaction the cards are
        ' added before its document.
        Dim oQueue As New MyobExportQueue

        ReportProgress(30, "Preparing Purchase Transactions...")
        ' Each stage runs only when its GLExportInfo flag is set on the batch. The progress steps
        ' are reported whether or not the stage runs.
        If oBatch.GLExportInfo.ExportInventory Then
            ExportInventory(oBatch, oExclusions, oRepository, oQueue, oPurchaseExportOption)
        End If
        ReportProgress(40, "Preparing Expense Transactions...")
        If oBatch.GLExportInfo.ExportExpenses Then
            ExportExpenses(oBatch, oExclusions, oRepository, oQueue, oExpenseExportOption)
        End If
        ReportProgress(50, "Preparing Transactions...")
        If oBatch.GLExportInfo.ExportInvoices Then
            ExportInvoices(oBatch, oExclusions, oRepository, oQueue, oInvoiceExportOption)
        End If

        ' The handler is attached only after queueing, so only the write's progress is forwarded.
        ' e.Percentage is passed on unchanged.
        AddHandler oRepository.ExportProgressUpdated, Sub(sender As Object, e As MyobNetRepository.ExportProgressEventArgs) ReportProgress(e.Percentage, e.Message)
        ' The repository's result is returned as it is. Its documents carry the transaction IDs
        ' given as tags to oQueue.Add.
        Dim oResult As ExportResult = oRepository.ExportQueue(oQueue)
        ReportProgress(100, "Process completed.")
        Return oResult
    End Function

    ''' <summary>
    ''' Each call builds a new repository from fresh connection properties, so a cloud token is
    ''' refreshed on every call.
    ''' </summary>
    Public Shared Function OpenRepository(oCompanyFile As Entities.MyobCompanyFile, oLibraryFile As MYOB.AccountRight.SDK.Contracts.CompanyFile) As MyobNetRepository
        Return New MyobNetRepository(GetConnectionProperties(oCompanyFile, oLibraryFile))
    End Function

    ''' <summary>
    ''' Connects to the company file the way the validation does, signing in to the cloud first
    ''' when the file is a cloud file.
    ''' </summary>
    Public Shared Function GetConnectionProperties(oCompanyFile As Entities.MyobCompanyFile, oLibraryFile As MYOB.AccountRight.SDK.Contracts.CompanyFile) As Entities.MyobNetConnectionProperties
        Dim oService As New MyobNetConnectionService
        ' For a cloud file the refreshed token data replaces CloudTokenData on the caller's
        ' company file before the OAuthKeyService is built from that same object. The refresh must
        ' come first so the service sees the new token. A desktop file passes Nothing as the key
        ' service.
        If oCompanyFile.UsingCloud Then
            oCompanyFile.CloudTokenData = New Helpers.MyobNetLibraryLoader().RefreshCloudTokenData(oCompanyFile.CloudTokenData)
            oCompanyFile.OAuthKeyService = New Helpers.OAuthKeyService(oCompanyFile)
            Return oService.GetConnectionProperties(oCompanyFile, oLibraryFile, oCompanyFile.OAuthKeyService)
        End If
        Return oService.GetConnectionProperties(oCompanyFile, oLibraryFile, Nothing)
    End Function

    ''' <summary>
    ''' Queues every non-excluded invoice as an item or service sale (an invoice when sales are
    ''' exported as invoices, otherwise an order), with its customer card and item cards when
    ''' they are missing in MYOB and adding them is on. ST and SD lines are not written.
    ''' </summary>
    Public Sub ExportInvoices(oBatch As CW.Batch, oExclusions As ExportExclusions, oRepository As MyobNetRepository,
                              oQueue As MyobExportQueue, oInvoiceExportOption As Enums.InvoiceExportOptions)
        ' Only the configured invoice value gives invoices. Any other ExportSalesAS value gives
        ' orders for both the item and the service kinds.
        Dim asInvoice As Boolean = (_Configuration.ExportSalesAS = Constants.SaleStatus.InvoiceValue)
        For Each oTransaction As CW.PSAInvoice.TransactionRow In oBatch.InvoiceDataset.Transaction
            If oExclusions.Invoices.Contains(oTransaction) Then Continue For

            ' The same account number is used to queue a missing customer and to link the sale to
            ' its customer.
            Dim sCardID As String = oTransaction.CompanyAccountNumber
            ' A customer is queued only when adding cards is on, the card is not in MYOB and it is
            ' not already queued. A customer on several invoices is therefore queued once, tagged
            ' with the first invoice's ID. AndAlso skips the repository lookup when the option is
            ' off.
            If _Configuration.IsAddMYOBCustomerCards AndAlso Not oRepository.ExistCustomer(sCardID) AndAlso Not oQueue.IsCustomerInQueue(sCardID) Then
                oQueue.Add(New Customer With {.DisplayID = sCardID, .CompanyName = oTransaction.CompanyName}, oTransaction.ID.ToString)
            End If

            Dim oSale As MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice
            Dim oItemLines As New List(Of ItemInvoiceLine)
            Dim oServiceLines As New List(Of ServiceInvoiceLine)
            For Each oDetail As CW.PSAInvoice.TransactionDetailRow In oTransaction.GetChildRows("Transaction_TransactionDetail")
                ' ST and SD detail rows are skipped entirely, so they neither queue an item nor
                ' add a line.
                If oDetail.GLTypeID = "ST" OrElse oDetail.GLTypeID = "SD" Then Continue For
                ' A taxable line gets the GST code and any other line gets the exempt code. An
                ' empty configured code leaves the line without a tax link, through TaxCodeLink.
                Dim sTaxCode As String = If(oDetail.Taxable, _Configuration.MYOBGSTTaxCode, _Configuration.MYOBTaxExemptCode)
                If oInvoiceExportOption = Enums.InvoiceExportOptions.ItemSales Then
                    ' For sales the item is queued as sold, with AccountNumber as its income
                    ' account and CostAccountNumber as its expense account.
                    QueueItem(oRepository, oQueue, oDetail.ItemNumber, Text(oDetail, "Description"), oDetail.AccountNumber, oDetail.CostAccountNumber, True, oTransaction.ID.ToString)
                    Dim oLine = If(asInvoice, New ItemInvoiceLine, New ItemOrderLine)
                    oLine.Description = Text(oDetail, "Description")
                    oLine.Item = oRepository.GetItemLinkOrDefault(oDetail.ItemNumber)
                    oLine.ShipQuantity = oDetail.Quantity
                    oLine.UnitPrice = oDetail.ItemPrice
                    oLine.Total = oDetail.Total
                    oLine.Job = JobLink(oRepository, oDetail.JobNumber)
                    oLine.TaxCode = TaxCodeLink(oRepository, sTaxCode)
                    oItemLines.Add(oLine)
                Else
                    Dim oLine = If(asInvoice, New ServiceInvoiceLine, New ServiceOrderLine)
                    oLine.Description = Text(oDetail, "Description")
                    ' Service sale lines post to the detail's AccountNumber, whereas service
                    ' purchase lines post to CostAccountNumber.
                    oLine.Account = oRepository.GetAccountLink(oDetail.AccountNumber)
                    oLine.Total = oDetail.Total
                    oLine.Job = JobLink(oRepository, oDetail.JobNumber)
                    oLine.TaxCode = TaxCodeLink(oRepository, sTaxCode)
                    oServiceLines.Add(oLine)
                End If
            Next

            ' The document kind follows the same two choices as the lines, giving item invoice,
            ' item order, service invoice or service order. Order documents take their lines cast
            ' to the order line type.
            If oInvoiceExportOption = Enums.InvoiceExportOptions.ItemSales Then
                If asInvoice Then
                    oSale = New ItemInvoice With {.Lines = oItemLines}
                Else
                    oSale = New ItemOrder With {.Lines = oItemLines.Cast(Of ItemOrderLine).ToList}
                End If
            Else
                If asInvoice Then
                    oSale = New ServiceInvoice With {.Lines = oServiceLines}
                Else
                    oSale = New ServiceOrder With {.Lines = oServiceLines.Cast(Of ServiceOrderLine).ToList}
                End If
            End If
            oSale.Number = oTransaction.DocumentNumber
            oSale.Date = oTransaction.DocumentDate
            ' The customer link is resolved after the customer card may have been queued, using
            ' the same card ID.
            oSale.Customer = oRepository.GetCustomerLinkOrDefault(sCardID)
            oSale.CustomerPurchaseOrderNumber = Text(oTransaction, "PONumber")
            oSale.JournalMemo = Text(oTransaction, "Memo")
            ' Sales use the IsTaxIncluded flag, while expenses and purchases compare their own
            ' option strings with "TaxInclusive".
            oSale.IsTaxInclusive = _Configuration.IsTaxIncluded
            ' The header total is copied from the PSA transaction and is not summed from the
            ' lines, so skipped ST and SD rows do not change it.
            oSale.TotalAmount = oTransaction.Total
            oQueue.Add(oSale, oTransaction.ID.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Queues every non-excluded expense as a service bill, or a service purchase order when
    ''' expenses are not exported as bills, with its supplier card when it is missing in MYOB and
    ''' adding it is on.
    ''' </summary>
    Public Sub ExportExpenses(oBatch As CW.Batch, oExclusions As ExportExclusions, oRepository As MyobNetRepository,
                              oQueue As MyobExportQueue, oExpenseExportOption As Enums.ExpenseExportOptions)
        Dim asBill As Boolean = (_Configuration.ExportServicePurchaseExpensesAs = Constants.PurchaseStatus.BillValue)
        For Each oTransaction As CW.PSAExpense.ExpenseTransactionRow In oBatch.ExpenseDataset.ExpenseTransaction
            ' Expense exclusions may be Nothing, in which case no expense is skipped.
            If oExclusions.Expenses IsNot Nothing AndAlso oExclusions.Expenses.Contains(oTransaction) Then Continue For

            ' Expenses identify the supplier card by VendorTruncatedNumber, while purchases use
            ' VendorAccountNumber.
            Dim sCardID As String = oTransaction.VendorTruncatedNumber
            QueueSupplier(oRepository, oQueue, sCardID, oTransaction.VendorName, oTransaction.ID.ToString)

            Dim oLines As New List(Of ServiceBillLine)
            ' No GL type is filtered here. Every detail row becomes a service line whatever
            ' oExpenseExportOption holds.
            For Each oDetail As CW.PSAExpense.ExpenseDetailRow In oTransaction.GetChildRows("ExpenseTransaction_ExpenseDetail")
                Dim oLine = If(asBill, New ServiceBillLine, New ServicePurchaseOrderLine)
                ' A blank or null Description falls back to Memo, so a row with Description "" and
                ' Memo "Fuel" is written as "Fuel".
                oLine.Description = If(Text(oDetail, "Description") = "", Text(oDetail, "Memo"), Text(oDetail, "Description"))
                oLine.Account = oRepository.GetAccountLink(oDetail.AccountNumber)
                oLine.Total = oDetail.Total
                oLine.Job = JobLink(oRepository, oDetail.JobNumber)
                ' Every expense line takes the GST tax code, since expense rows are not checked
                ' for a taxable flag.
                oLine.TaxCode = TaxCodeLink(oRepository, _Configuration.MYOBGSTTaxCode)
                oLines.Add(oLine)
            Next

            Dim oBill As Bill
            If asBill Then
                oBill = New ServiceBill With {.Lines = oLines}
            Else
                oBill = New ServicePurchaseOrder With {.Lines = oLines.Cast(Of ServicePurchaseOrderLine).ToList}
            End If
            oBill.Number = oTransaction.DocumentNumber
            oBill.Date = oTransaction.DocumentDate
            oBill.Supplier = oRepository.GetSupplierLinkOrDefault(sCardID)
            ' The supplier invoice number repeats the PSA document number, which is also the bill
            ' Number.
            oBill.SupplierInvoiceNumber = oTransaction.DocumentNumber
            oBill.JournalMemo = Text(oTransaction, "Memo")
            ' Any TaxExpenseOption other than "TaxInclusive" makes the bill tax exclusive.
            oBill.IsTaxInclusive = (_Configuration.TaxExpenseOption = "TaxInclusive")
            oBill.TotalAmount = oTransaction.Total
            oQueue.Add(oBill, oTransaction.ID.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Queues every non-excluded inventory purchase as an item or service bill, or purchase order
    ''' when purchases are not exported as bills, with its supplier and item cards when they are
    ''' missing in MYOB and adding them is on. Freight (PF) and PT/FT lines are not written.
    ''' </summary>
    Public Sub ExportInventory(oBatch As CW.Batch, oExclusions As ExportExclusions, oRepository As MyobNetRepository,
                               oQueue As MyobExportQueue, oPurchaseExportOption As Enums.PurchaseExportOptions)
        ' Any ExportPurchasesAS value other than the bill value gives purchase orders.
        Dim asBill As Boolean = (_Configuration.ExportPurchasesAS = Constants.PurchaseStatus.BillValue)
        For Each oTransaction As CW.PSAInventory.PurchaseTransactionRow In oBatch.InventoryDataset.PurchaseTransaction
            If oExclusions.Purchases.Contains(oTransaction) Then Continue For

            Dim sCardID As String = oTransaction.VendorAccountNumber
            QueueSupplier(oRepository, oQueue, sCardID, oTransaction.VendorName, oTransaction.ID.ToString)

            Dim oItemLines As New List(Of ItemBillLine)
            Dim oServiceLines As New List(Of ServiceBillLine)
            For Each oDetail As CW.PSAInventory.PurchaseDetailRow In oTransaction.GetChildRows("PurchaseTransaction_PurchaseDetail")
                ' PF, PT and FT detail rows are skipped, so they neither queue an item nor add a
                ' line.
                If oDetail.GLTypeID = "PF" OrElse oDetail.GLTypeID = "PT" OrElse oDetail.GLTypeID = "FT" Then Continue For
                Dim sTaxCode As String = If(oDetail.Taxable, _Configuration.MYOBGSTTaxCode, _Configuration.MYOBTaxExemptCode)
                If oPurchaseExportOption = Enums.PurchaseExportOptions.ItemPurchases Then
                    ' For purchases the item is queued as bought, with the same two account
                    ' columns as for sales.
                    QueueItem(oRepository, oQueue, oDetail.ItemNumber, Text(oDetail, "Description"), oDetail.AccountNumber, oDetail.CostAccountNumber, False, oTransaction.ID.ToString)
                    Dim oLine = If(asBill, New ItemBillLine, New ItemPurchaseOrderLine)
                    oLine.Description = Text(oDetail, "Description")
                    oLine.Item = oRepository.GetItemLinkOrDefault(oDetail.ItemNumber)
                    oLine.BillQuantity = oDetail.Quantity
                    ' The unit price on a purchase line comes from the detail's Cost, not from an
                    ' item price.
                    oLine.UnitPrice = oDetail.Cost
                    oLine.Total = oDetail.Total
                    oLine.Job = JobLink(oRepository, oDetail.JobNumber)
                    oLine.TaxCode = TaxCodeLink(oRepository, sTaxCode)
                    oItemLines.Add(oLine)
                Else
                    Dim oLine = If(asBill, New ServiceBillLine, New ServicePurchaseOrderLine)
                    oLine.Description = Text(oDetail, "Description")
                    oLine.Account = oRepository.GetAccountLink(oDetail.CostAccountNumber)
                    oLine.Total = oDetail.Total
                    oLine.Job = JobLink(oRepository, oDetail.JobNumber)
                    oLine.TaxCode = TaxCodeLink(oRepository, sTaxCode)
                    oServiceLines.Add(oLine)
                End If
            Next

            Dim oBill As Bill
            If oPurchaseExportOption = Enums.PurchaseExportOptions.ItemPurchases Then
                If asBill Then
                    oBill = New ItemBill With {.Lines = oItemLines}
                Else
                    oBill = New ItemPurchaseOrder With {.Lines = oItemLines.Cast(Of ItemPurchaseOrderLine).ToList}
                End If
            Else
                If asBill Then
                    oBill = New ServiceBill With {.Lines = oServiceLines}
                Else
                    oBill = New ServicePurchaseOrder With {.Lines = oServiceLines.Cast(Of ServicePurchaseOrderLine).ToList}
                End If
            End If
            oBill.Number = oTransaction.DocumentNumber
            ' The purchase date is used when the option is "podate" or the vendor invoice date is
            ' null, and the vendor invoice date otherwise. A row with VendorInvoiceDate null and
            ' any option therefore takes PurchaseDate.
            oBill.Date = If(_Configuration.PurchaseOrderDateOption = "podate" OrElse oTransaction.IsNull("VendorInvoiceDate"), oTransaction.PurchaseDate, oTransaction.VendorInvoiceDate)
            oBill.Supplier = oRepository.GetSupplierLinkOrDefault(sCardID)
            ' Text turns a null vendor invoice number into "".
            oBill.SupplierInvoiceNumber = Text(oTransaction, "VendorInvoiceNumber")
            oBill.JournalMemo = Text(oTransaction, "Memo")
            oBill.IsTaxInclusive = (_Configuration.TaxPurchaseOption = "TaxInclusive")
            oBill.TotalAmount = oTransaction.Total
            oQueue.Add(oBill, oTransaction.ID.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Shared by expenses and purchases, so a vendor appearing in both is queued once, with the tag
    ''' of the first transaction that queued it. Nothing is queued when adding supplier cards is
    ''' off.
    ''' </summary>
    Private Sub QueueSupplier(oRepository As MyobNetRepository, oQueue As MyobExportQueue, sCardID As String, sName As String, sTag As String)
        If _Configuration.IsAddMYOBSupplierCards AndAlso Not oRepository.ExistSupplier(sCardID) AndAlso Not oQueue.IsSupplierInQueue(sCardID) Then
            oQueue.Add(New Supplier With {.DisplayID = sCardID, .CompanyName = sName}, sTag)
        End If
    End Sub

    ''' <summary>
    ''' A new item card is sold (from invoices) or bought (from purchases); its name is the line
    ''' description cut to MYOB's 30 characters.
    ''' </summary>
    Private Sub QueueItem(oRepository As MyobNetRepository, oQueue As MyobExportQueue, sNumber As String, sDescription As String,
                          sIncomeAccount As String, sExpenseAccount As String, isSold As Boolean, sTag As String)
        ' An item is queued only when adding item cards is on, the number is not in MYOB and it is
        ' not already queued, so repeated item numbers in a batch give one card.
        If _Configuration.IsAddMYOBItemCard AndAlso Not oRepository.ExistItem(sNumber) AndAlso Not oQueue.IsItemInQueue(sNumber) Then
            ' The name falls back to the item number when the description is empty, and either is
            ' cut to 30 characters. A 45-character description gives a 30-character name, while
            ' Description keeps the full text.
            Dim oItem As New Item With {.Number = sNumber, .Name = Left(If(sDescription = "", sNumber, sDescription), 30), .Description = sDescription,
                                        .IsSold = isSold, .IsBought = Not isSold}
            ' An account is linked only when its number is non-empty. Otherwise the card is queued
            ' without that account.
            If sIncomeAccount <> "" Then oItem.IncomeAccount = oRepository.GetAccountLink(sIncomeAccount)
            If sExpenseAccount <> "" Then oItem.ExpenseAccount = oRepository.GetAccountLink(sExpenseAccount)
            oQueue.Add(oItem, sTag)
        End If
    End Sub

    ''' <summary>
    ''' An empty or Nothing job number leaves the line without a job, and the repository is not
    ''' queried for it.
    ''' </summary>
    Private Shared Function JobLink(oRepository As MyobNetRepository, sJobNumber As String) As GeneralLedger.JobLink
        If String.IsNullOrEmpty(sJobNumber) Then Return Nothing
        Return oRepository.GetJobLink(sJobNumber)
    End Function

    ''' <summary>
    ''' An empty or Nothing code leaves the line without a tax code, and the repository is not
    ''' queried for it.
    ''' </summary>
    Private Shared Function TaxCodeLink(oRepository As MyobNetRepository, sTaxCode As String) As GeneralLedger.TaxCodeLink
        If String.IsNullOrEmpty(sTaxCode) Then Return Nothing
        Return oRepository.GetTaxCodeLink(sTaxCode)
    End Function

    ''' <summary>
    ''' A text column of a PSA row, with an empty string for a missing value.
    ''' </summary>
    Private Shared Function Text(oRow As DataRow, sColumn As String) As String
        ' Convert.ToString turns DBNull into an empty string, so callers compare with "" without
        ' IsNull checks. Non-text values come back as their string form.
        Return Convert.ToString(oRow(sColumn))
    End Function

End Class
