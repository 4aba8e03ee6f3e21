' Pulls a batch of unposted documents from Velriren and checks its invoice, expense and purchase
' rows against a MYOB company file. RetrieveDataFromCW calls FetchUnpostedDocuments and then
' ValidateDataAgainstMYOB, always in that order. The validation step writes IsValid and
' ErrorMessage back onto the rows of the batch's datasets. Each failing message is also parsed by
' BuildErrors into ErrorHandler entries in the shared ImportExceptions list. Validators reach MYOB
' only through the nested MyobRepository, which forwards CW.IRepository calls to a
' MyobNetRepository built from the company file's connection properties.
Imports System.ComponentModel
Imports VelriRen.MyobLiveIntegration.CW
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale
Imports MYOB.AccountRight.SDK.Contracts.Version2.Purchase

Namespace FormHandlers
Public Class MainHandler

    ''' <summary>
    ''' Per-row error entries gathered by BuildErrors. The class only ever appends to this list, so
    ''' entries from earlier RetrieveDataFromCW calls on the same instance stay in it unless a
    ''' caller replaces it through the setter.
    ''' </summary>
    Private _ImportExceptions As New BindingList(Of ErrorHandler)
    ''' <summary>
    ''' Gets the exceptions that contains the details of the integration exception per row
    ''' </summary>
    Public Property ImportExceptions() As BindingList(Of ErrorHandler)
        Get
            Return _ImportExceptions
        End Get
        Set(ByVal value As BindingList(Of ErrorHandler))
            _ImportExceptions = value
        End Set
    End Property
    ''' <summary>
    ''' Main method in retrieving, validating and loading the CW batch
    ''' </summary>
    Public Function RetrieveDataFromCW(ThruDate As Date, IncludeInvoices As Boolean, IncludeExpenses As Boolean, IncludeInventory As Boolean, InvoiceExportOptions As Enums.InvoiceExportOptions,
                                       ExpenseExportOptions As Enums.ExpenseExportOptions, PurchaseExportOptions As Enums.PurchaseExportOptions,
                                       LogPath As String, logger As log4net.ILog, Optional configname As String = "Default") As CW.Batch

        ' Stays Nothing when no document type is requested, so callers must handle a Nothing
        ' batch.
        Dim oBatch As CW.Batch = Nothing

        ' The empty Then branch skips the whole run when all three include flags are False, so the
        ' configuration is never loaded in that case.
        If Not IncludeInvoices And Not IncludeExpenses And Not IncludeInventory Then
        Else
            'Load Configuration Here
            Dim oConfiguration As Configuration = Helper.LoadConfiguration(configname, "")

            'Call the Fetch
            logger.InfoFormat("Fetching unposted documents from Velriren...")
            ' The fetch must finish first, because validation reads the batch's InvoiceDataset,
            ' ExpenseDataset and InventoryDataset and marks their rows in place.
            oBatch = FetchUnpostedDocuments(ThruDate, IncludeInvoices, IncludeExpenses, IncludeInventory, oConfiguration, LogPath)
            logger.InfoFormat("Done fetching unposted documents from Velriren.")

            'Call the validator in BL
            logger.InfoFormat("Starting validation of data against MYOB...")
            ' Validation runs over all three datasets whatever the include flags are. Any failure
            ' inside it is rethrown as an ApplicationException, so the batch is returned only when
            ' validation completes.
            ValidateDataAgainstMYOB(oBatch, InvoiceExportOptions, ExpenseExportOptions, PurchaseExportOptions, oConfiguration, logger)
            logger.InfoFormat("Done validating data against MYOB.")
        End If

        Return oBatch
    End Function
    ''' <summary>
    ''' Assigns the transactions and check for errors
    ''' </summary>
    Private Function FetchUnpostedDocuments(ThruDate As Date, IncludeInvoices As Boolean, IncludeExpenses As Boolean, IncludeInventory As Boolean,
                                            oConfiguration As Configuration, LogPath As String) As CW.Batch

        Dim oBatch As CW.Batch = Nothing

        ' The engine is first built from the configuration's web request settings. Every option it
        ' needs for shaping documents is then copied onto it from the same configuration before
        ' any request is made.
        Dim oWebRequestEngine As New CW.WebRequestEngine(Helper.GetWebRequestSettingsFromConfiguration(oConfiguration))

        oWebRequestEngine.JobNumberFormat = oConfiguration.JobNumberFormat
        oWebRequestEngine.ProjectNameDelimiter = oConfiguration.ProjectNameDelimiter
        oWebRequestEngine.ItemID = oConfiguration.ItemID
        oWebRequestEngine.IsTaxIncluded = oConfiguration.IsTaxIncluded
        oWebRequestEngine.IsTaxIncludedPurchase = oConfiguration.IsTaxIncludedPurchase
        oWebRequestEngine.GSTTaxRate = oConfiguration.GSTTaxRate
        oWebRequestEngine.IsUseLocation = oConfiguration.IsUseLocation
        oWebRequestEngine.SaleLocationID = oConfiguration.SaleLocationID
        oWebRequestEngine.PurchaseLocationID = oConfiguration.PurchaseLocationID
        oWebRequestEngine.SupplierCardPrefix = oConfiguration.SupplierCardPrefix
        oWebRequestEngine.IsTruncateCardId = oConfiguration.IsTruncateCardId
        oWebRequestEngine.IsTruncateInvoiceNumber = oConfiguration.TruncateInvoiceNumber
        oWebRequestEngine.IsTruncatePurchaseNumber = oConfiguration.TruncatePurchaseNumber
        oWebRequestEngine.IsTruncateDocumentLineDescription = oConfiguration.TruncateItemDescription
        oWebRequestEngine.IsUsePaymentTerm = oConfiguration.IsUsePaymentTerm
        oWebRequestEngine.InvoiceSummaryOnly = oConfiguration.InvoiceSummaryOnly

        ' The comparison ignores case, so "usewithtext" also matches. With any other value
        ' Location is left at whatever the engine sets by default.
        If oConfiguration.UseLocation.ToUpper = "UseWithText".ToUpper Then
            oWebRequestEngine.Location = oConfiguration.LocationText
        End If

        oWebRequestEngine.LoadFromPath = LogPath

        ' Payment term mappings are handed over only when invoices are requested and the
        ' configuration turns payment terms on. In every other case the list is cleared to
        ' Nothing.
        If IncludeInvoices Then
            If oConfiguration.IsUsePaymentTerm Then
                oWebRequestEngine.PaymentTermMappingLists = oConfiguration.PaymentTermLists
            Else
                oWebRequestEngine.PaymentTermMappingLists = Nothing
            End If
        Else
            oWebRequestEngine.PaymentTermMappingLists = Nothing
        End If

        ' Two named log4net loggers are used, one for general progress and one for XML data, so
        ' each can be routed separately in the log4net configuration.
        oWebRequestEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        oWebRequestEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")

        oWebRequestEngine.LoggerCore.Info("Retrieve Data starts.")

        ' JSON logging and general debug logging are separate switches taken from the
        ' configuration.
        oWebRequestEngine.JSONDebug = oConfiguration.IsJSONLoggingEnabled
        oWebRequestEngine.IsDebugEnabled = oConfiguration.IsLoggingEnabled

        oWebRequestEngine.LoggerCore.Info("GetCreateBatch starts.")

        ' The batch ID is stored in a shared member before the request that uses it. "HH" is the
        ' 24-hour clock, so 14:05:09 ends the ID in "140509".
        Constants.VelriRenWebRequestParameter.GLBatchID = DateTime.Now.ToString("yyyyMMddHHmmss")
        ' The three include flags pass through unchanged, so the engine decides which document
        ' types the batch contains. The returned batch is read straight from the result, with no
        ' check on it here.
        Dim oBatchWebRequestResult As BatchWebRequestResult = oWebRequestEngine.GetCreateBatch(ThruDate, "Other", Constants.VelriRenWebRequestParameter.GLBatchID, IncludeInvoices, IncludeExpenses, IncludeInventory, "")

        oBatch = oBatchWebRequestResult.Batch

        oWebRequestEngine.LoggerCore.Info("GetCreateBatch Finish.")

        Return oBatch
    End Function

    ''' <summary>
    ''' Turns a packed message into ErrorHandler rows under the given ID. Entries are separated by
    ''' "~~" and fields by "::". For example, "E1::Acme::Bad account~~E2::Acme::No job" gives two
    ''' rows, (E1, Acme, Bad account) and (E2, Acme, No job).
    ''' </summary>
    Private Sub BuildErrors(ID As String, ErrorMessage As String)
        Dim strArr() As String, str As String

        For Each str In ErrorMessage.Split(New String() {"~~"}, StringSplitOptions.RemoveEmptyEntries)
            strArr = str.Split(New String() {"::"}, StringSplitOptions.RemoveEmptyEntries)
            ' Pieces with fewer than three fields are silently dropped, and any fields past the
            ' third are ignored. Empty pieces never reach this test, because RemoveEmptyEntries
            ' removes them.
            If strArr.Length > 2 Then
                _ImportExceptions.Add(New ErrorHandler(ID, strArr(0), strArr(1), strArr(2), "Validation", Nothing))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Calls the validator with lookups from MYOB
    ''' </summary>
    Private Sub ValidateDataAgainstMYOB(oBatch As CW.Batch,
                                        InvoiceExportOptions As Enums.InvoiceExportOptions,
                                        ExpenseExportOptions As Enums.ExpenseExportOptions,
                                        PurchaseExportOptions As Enums.PurchaseExportOptions,
                                        oConfiguration As Configuration,
                                        logger As log4net.ILog)
        Try
            ' The company file record and its SDK library file are both resolved from the
            ' configuration before any connection is made.
            Dim oCompanyFile As MYOBLive.Entities.MyobCompanyFile = Helper.RetrieveCompanyFile(oConfiguration)
            Dim oCompanyFileLibrary As MYOB.AccountRight.SDK.Contracts.CompanyFile = Helper.RetrieveLibraryFile(oConfiguration, oCompanyFile)

            Dim oMyobNetConnectionProperties As MYOBLive.Entities.MyobNetConnectionProperties

            Dim oService1 As New MYOBLive.MyobNetConnectionService
            Dim oMyobNetRepository As MYOBLive.MyobNetRepository = Nothing

            'Load Cloud property
            If oCompanyFile.UsingCloud Then
                Dim oMyobNetLibraryLoader As New MYOBLive.Helpers.MyobNetLibraryLoader
                ' The cloud token is refreshed and stored on the company file before the OAuth key
                ' service is built from that same object. The connection properties then use that
                ' key service.
                oCompanyFile.CloudTokenData = oMyobNetLibraryLoader.RefreshCloudTokenData(oCompanyFile.CloudTokenData)
                oCompanyFile.OAuthKeyService = New MYOBLive.Helpers.OAuthKeyService(oCompanyFile)
                oMyobNetConnectionProperties = oService1.GetConnectionProperties(oCompanyFile, oCompanyFileLibrary, oCompanyFile.OAuthKeyService)
            Else
                ' Non-cloud files connect without an OAuth key service.
                oMyobNetConnectionProperties = oService1.GetConnectionProperties(oCompanyFile, oCompanyFileLibrary, Nothing)
            End If
            'initialize MyobNetRepository
            oMyobNetRepository = New MYOBLive.MyobNetRepository(oMyobNetConnectionProperties)
            ' The caller's logger is passed on so repository activity appears in the same log as
            ' this run.
            oMyobNetRepository.Logger = logger

            Dim oPSAInvoice As CW.PSAInvoice = oBatch.InvoiceDataset
            Dim oPSAInvoiceValidator As New CW.PSAInvoiceValidator

            Dim invoiceLists As List(Of MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice)
            ' When lookup is on, all existing MYOB sales invoices for the batch's document numbers
            ' are fetched in one call. The number list is made distinct, so a number that repeats
            ' is looked up once. invoiceLists is only set and read under this same flag.
            If oConfiguration.InvoiceLookup Then
                Dim docNumList As List(Of String) =
                    (From i As CW.PSAInvoice.TransactionRow In oPSAInvoice.Transaction
                     Select i.DocumentNumber).ToList()

                invoiceLists = oMyobNetRepository.LoadMYOBSalesInvoice(docNumList.Distinct().ToList())
            End If

            ' Wraps the repository in the CW.IRepository adapter that the validators expect.
            Dim myobRepository As New MyobRepository(oMyobNetRepository)

            'Validate transaction
            For Each oTransaction As CW.PSAInvoice.TransactionRow In oPSAInvoice.Transaction

                Dim sbDetailMessage As New System.Text.StringBuilder
                For Each oTransactionDetailRow As CW.PSAInvoice.TransactionDetailRow In oTransaction.GetChildRows("Transaction_TransactionDetail")
                    ' Each detail row is validated on its own with a fresh empty list. The row's
                    ' IsValid and ErrorMessage are set by the validator.
                    oPSAInvoiceValidator.TransactionDetailValidation(oTransactionDetailRow, myobRepository, InvoiceExportOptions, oConfiguration.IsAddMYOBItemCard, oConfiguration.IsUseLocation, New List(Of String))

                    If Not oTransactionDetailRow.IsValid Then
                        sbDetailMessage.Append(oTransactionDetailRow.ErrorMessage)
                        ' Detail errors are recorded under the parent transaction's document
                        ' number.
                        BuildErrors(oTransaction.DocumentNumber, oTransactionDetailRow.ErrorMessage)
                    End If
                Next
                ' Transaction-level validation runs after all of its detail rows, whatever their
                ' outcome.
                oPSAInvoiceValidator.TransactionValidation(oTransaction, myobRepository, oConfiguration.IsAddMYOBCustomerCards)

                Dim sbTransactionMessage As New System.Text.StringBuilder

                If oConfiguration.InvoiceLookup Then
                    Dim docNum2 As String = oTransaction.DocumentNumber
                    ' MYOB numbers may be stored zero-padded to 13 characters, so both forms are
                    ' matched. For example, "12345" also matches "0000000012345", while a number
                    ' of 13 or more characters is left unchanged.
                    Dim docNum1 As String = docNum2.ToString().PadLeft(13, "0"c)

                    Dim x = (From i As MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice In invoiceLists
                             Where i.Number = docNum2 Or i.Number = docNum1).FirstOrDefault()

                    If x IsNot Nothing Then
                        oTransaction.IsValid = False
                        ' A duplicate number is appended to any earlier message on a new line,
                        ' with the ERRT020::name::text layout that BuildErrors splits on.
                        oTransaction.ErrorMessage += System.Environment.NewLine & String.Format("ERRT020::{0}::Invoice Number '{1}' already exists in MYOB.", oTransaction.CompanyName, oTransaction.DocumentNumber)
                    End If

                End If

                If Not oTransaction.IsValid Then
                    BuildErrors(oTransaction.DocumentNumber, oTransaction.ErrorMessage)
                    sbTransactionMessage.Append(oTransaction.ErrorMessage)
                End If

                If sbDetailMessage.Length > 0 Or sbTransactionMessage.Length > 0 Then
                    ' The transaction's message is replaced by its own message followed by all
                    ' detail messages. An invalid detail therefore marks the whole transaction
                    ' invalid even if the transaction itself passed.
                    oTransaction.ErrorMessage = sbTransactionMessage.ToString() & sbDetailMessage.ToString()
                    oTransaction.IsValid = False
                End If
            Next

            'Validate customer
            For Each oCustomerRow As CW.PSAInvoice.CustomerRow In oPSAInvoice.Customer.Rows
                ' Customer rows are validated independently of the transactions; their results are
                ' not added to ImportExceptions here.
                oPSAInvoiceValidator.CustomerValidation(oCustomerRow, myobRepository, oConfiguration.IsAddMYOBCustomerCards)
            Next

            Dim oPSAExpense As CW.PSAExpense = oBatch.ExpenseDataset
            Dim oPSAExpenseValidator As New CW.PSAExpenseValidator
            'Validate transaction
            For Each oExpenseTransaction As CW.PSAExpense.ExpenseTransactionRow In oPSAExpense.ExpenseTransaction.Rows

                Dim sbDetailMessage As New System.Text.StringBuilder
                For Each oExpenseDetailRow As CW.PSAExpense.ExpenseDetailRow In oExpenseTransaction.GetChildRows("ExpenseTransaction_ExpenseDetail")
                    ' Expense details are validated without export options.
                    oPSAExpenseValidator.TransactionDetailValidation(oExpenseDetailRow, myobRepository)

                    If Not oExpenseDetailRow.IsValid Then
                        sbDetailMessage.Append(oExpenseDetailRow.ErrorMessage)
                        ' Unlike invoices, expense detail errors use the detail row's own
                        ' DocumentNumber.
                        BuildErrors(oExpenseDetailRow.DocumentNumber, oExpenseDetailRow.ErrorMessage)
                    End If
                Next
                oPSAExpenseValidator.TransactionValidation(oExpenseTransaction, myobRepository, oConfiguration.IsAddMYOBSupplierCards)

                Dim sbTransactionMessage As New System.Text.StringBuilder
                If Not oExpenseTransaction.IsValid Then
                    sbTransactionMessage.Append(oExpenseTransaction.ErrorMessage)
                    BuildErrors(oExpenseTransaction.DocumentNumber, oExpenseTransaction.ErrorMessage)
                End If

                If sbDetailMessage.Length > 0 Or sbTransactionMessage.Length > 0 Then
                    ' Combines messages and forces invalid in the same way as the invoice loop.
                    oExpenseTransaction.ErrorMessage = sbTransactionMessage.ToString() & sbDetailMessage.ToString()
                    oExpenseTransaction.IsValid = False
                End If
            Next

            'Validate Suplier
            For Each oVendorRow As CW.PSAExpense.VendorRow In oPSAExpense.Vendor.Rows
                ' The supplier card prefix is passed so the validator can build the supplier code
                ' it checks in MYOB.
                oPSAExpenseValidator.VendorValidation(oVendorRow, myobRepository, oConfiguration.SupplierCardPrefix, oConfiguration.IsAddMYOBSupplierCards)
            Next

            'Purchase
            Dim oPSAInventory As CW.PSAInventory = oBatch.InventoryDataset
            Dim oPSAInventoryValidator As New CW.PSAInventoryValidator

            Dim billLists As List(Of Bill)

            ' Existing MYOB purchase records for the batch's distinct document numbers are fetched
            ' in one call, only when this lookup is on. billLists is read only under the same
            ' flag.
            If oConfiguration.PurchaseOrderLookup Then
                Dim docNumList As List(Of String) =
                    (From i As CW.PSAInventory.PurchaseTransactionRow In oPSAInventory.PurchaseTransaction
                     Select i.DocumentNumber).ToList()

                billLists = oMyobNetRepository.LoadMYOBPurchaseOrder(docNumList.Distinct().ToList())
            End If

            'Validate transaction
            For Each oPurchaseTransaction As CW.PSAInventory.PurchaseTransactionRow In oPSAInventory.PurchaseTransaction
                Dim sbDetailMessage As New System.Text.StringBuilder
                Dim iPODCount As Integer = 0
                Dim isIncludePF As Boolean = False
                For Each oPurchaseDetailRow As CW.PSAInventory.PurchaseDetailRow In oPurchaseTransaction.GetChildRows("PurchaseTransaction_PurchaseDetail")
                    iPODCount += 1
                    ' Lines with GLTypeID "PF" skip detail validation and only set isIncludePF.
                    If oPurchaseDetailRow.GLTypeID <> "PF" Then
                        oPSAInventoryValidator.TransactionDetailValidation(oPurchaseDetailRow, myobRepository, PurchaseExportOptions, oConfiguration.IsAddMYOBItemCard)
                        If Not oPurchaseDetailRow.IsValid Then
                            sbDetailMessage.Append(oPurchaseDetailRow.ErrorMessage)
                            BuildErrors(oPurchaseDetailRow.DocumentNumber, oPurchaseDetailRow.ErrorMessage)
                        End If
                    Else
                        isIncludePF = True
                    End If
                Next

                ' Transaction validation is skipped when there are no detail rows, or when the
                ' only row is a PF line. For example, one PF line skips it, while a PF line plus
                ' one item line still validates the transaction.
                If iPODCount > 0 Then
                    If Not (iPODCount = 1 AndAlso isIncludePF) Then
                        oPSAInventoryValidator.TransactionValidation(oPurchaseTransaction, myobRepository, oConfiguration.IsAddMYOBSupplierCards)
                    End If
                End If

                Dim sbTransactionMessage As New System.Text.StringBuilder

                If oConfiguration.PurchaseOrderLookup Then
                    Dim docNum2 As String = oPurchaseTransaction.DocumentNumber
                    ' Same 13-character zero-padded match as for invoices, against the purchase
                    ' records loaded above.
                    Dim docNum1 As String = docNum2.ToString().PadLeft(13, "0"c)

                    Dim x = (From i As Bill In billLists
                             Where i.Number = docNum2 Or i.Number = docNum1).FirstOrDefault()

                    If x IsNot Nothing Then
                        oPurchaseTransaction.IsValid = False
                        oPurchaseTransaction.ErrorMessage += System.Environment.NewLine & String.Format("ERRT020::{0}::Purchase Order Number '{1}' already exists in MYOB.", oPurchaseTransaction.VendorName, oPurchaseTransaction.DocumentNumber)
                    End If
                End If

                If Not oPurchaseTransaction.IsValid Then
                    sbTransactionMessage.Append(oPurchaseTransaction.ErrorMessage)
                    BuildErrors(oPurchaseTransaction.DocumentNumber, oPurchaseTransaction.ErrorMessage)
                End If

                If sbDetailMessage.Length > 0 Or sbTransactionMessage.Length > 0 Then
                    ' Transaction message first, then detail messages; any message at all leaves
                    ' the purchase invalid.
                    oPurchaseTransaction.ErrorMessage = sbTransactionMessage.ToString() & sbDetailMessage.ToString()
                    oPurchaseTransaction.IsValid = False
                End If
            Next

            'Validate Suplier
            For Each oVendorRow As CW.PSAInventory.VendorRow In oPSAInventory.Vendor.Rows
                ' Inventory vendors are validated with the same prefix and add-card setting as
                ' expense vendors.
                oPSAInventoryValidator.VendorValidation(oVendorRow, myobRepository, oConfiguration.SupplierCardPrefix, oConfiguration.IsAddMYOBSupplierCards)
            Next

        Catch ex As Exception
            ' Any failure stops the rest of the validation. Rows already validated keep their
            ' flags, and errors already added to ImportExceptions stay. The original exception is
            ' kept as the inner exception.
            Throw New ApplicationException(String.Format("A error has occured while gathering MYOB validation data: {0}", ex.Message), ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adapter that exposes the MYOB repository through CW.IRepository by forwarding each call
    ''' unchanged. The wrapped methods use "Exist" names where the interface uses "Exists".
    ''' </summary>
    Private Class MyobRepository
        Implements CW.IRepository

        Private _myobRepository As MYOBLive.MyobNetRepository = Nothing
        Public Sub New(myobRepository As MYOBLive.MyobNetRepository)
            _myobRepository = myobRepository
        End Sub
        'GetItem
        Public Function GetItem(_itemID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item Implements CW.IRepository.GetItem
            ' Returns whatever the repository gives for the ID, with no caching or null handling
            ' added here.
            Return _myobRepository.GetItem(_itemID)
        End Function

        'Account
        Function ExistsAccount(Code As String) As Boolean Implements CW.IRepository.ExistsAccount
            Return _myobRepository.ExistAccount(Code)
        End Function
        'Customer
        Function ExistsCustomer(Code As String) As Boolean Implements CW.IRepository.ExistsCustomer
            Return _myobRepository.ExistCustomer(Code)
        End Function
        'Employee
        Function ExistsEmployee(Code As String) As Boolean Implements CW.IRepository.ExistsEmployee
            Return _myobRepository.ExistEmployee(Code)
        End Function
        'Item
        Function ExistsItem(Code As String) As Boolean Implements CW.IRepository.ExistsItem
            Return _myobRepository.ExistItem(Code)
        End Function
        'Job
        Function ExistsJob(Code As String) As Boolean Implements CW.IRepository.ExistsJob
            Return _myobRepository.ExistJob(Code)
        End Function
        'Supplier
        Function ExistsSupplier(Code As String) As Boolean Implements CW.IRepository.ExistsSupplier
            Return _myobRepository.ExistSupplier(Code)
        End Function
        'Invoice
        Function ExistsInvoice(Code As String) As Boolean Implements CW.IRepository.ExistsInvoice
            Return _myobRepository.ExistInvoice(Code)
        End Function
    End Class

End Class
End Namespace
