' Exports a batch of invoice, inventory-purchase and expense transactions into a MYOB company file
' through a MyobFileConnection. ExportToMyob checks the license, opens the connection if needed,
' and calls ExportInventory, ExportExpenses and ExportInvoices. Each of those pre-calculates MYOB
' amounts onto the source detail rows, decides which customer, supplier and item cards to add, and
' appends card and transaction records to its own MyobWriteQueue. Every record starts from
' BuildMyobRecordFromMapping, which walks the source row's parent rows into a hash and copies
' mapped fields; the record builders then overwrite amounts, tax codes, status and payment fields.
' The queues are written purchases first, then expenses, then invoices, and their successes and
' errors are merged into one MyobResultObject.
Imports log4net
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.MyobDb
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports VelriRen.MyobLiveIntegration.CW.PSAInvoice
Imports VelriRen.MyobLiveIntegration.CW.PSAInventory
Imports VelriRen.MyobLiveIntegration.CW.PSAExpense
Imports VelriRen.MyobIntegration.BLL.TaxCalculator


Public Class MyobExport
    Private _Configuration As Configuration = Nothing
    Private _CurrentExportInvoiceNumber As String = String.Empty

    ''' <summary>
    ''' Rejects Nothing with ArgumentNullException, so the GST rate, tax codes and other settings
    ''' later read from _Configuration by the pre-calculation and record builders can be used
    ''' without a null check.
    ''' </summary>
    Public Sub New(oConfiguration As Configuration)
        If IsNothing(oConfiguration) Then
            Throw New ArgumentNullException("oConfiguration")
        Else
            _Configuration = oConfiguration
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole export and returns the combined write results. The license must validate
    ''' before any connection work: a failure reaching the validator, or an invalid result, resets
    ''' progress to 0 and throws LicenseException. The connection is opened here only if it arrived
    ''' closed, and only in that case is it closed at the end, so a caller that passes an open
    ''' connection still has it open afterwards.
    ''' </summary>
    Public Function ExportToMyob(oBatch As VelriRen.MyobLiveIntegration.CW.Batch, _
                            oExclusions As ExportExclusions, _
                            oConn As MyobFileConnection, _
                            ByRef oBackgroundWork As System.ComponentModel.BackgroundWorker, _
                            oInvoiceExportOption As WebRequests.Enums.InvoiceExportOptions, _
                            oExpenseExportOption As WebRequests.Enums.ExpenseExportOptions, _
                            oPurchaseExportOption As WebRequests.Enums.PurchaseExportOptions) As Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject

        If IsNothing(oBatch) Then
            Throw New ArgumentNullException("oBatch")
        End If
        If IsNothing(oExclusions) Then
            Throw New ArgumentNullException("oExclusions")
        End If
        If IsNothing(oConn) Then
            Throw New ArgumentNullException("oConn")
        End If
        If IsNothing(oBackgroundWork) Then
            Throw New ArgumentNullException("oBackgroundWork")
        End If

        Dim myLicenseValidator = Helper.CreateLicenseValidator()
        Dim CompanyConnectionOpened As Boolean
        Dim myLicenseValidationResult As LicenseValidationEntity(Of MyobSerial)

        Try
            Dim lsSerial As String = String.Empty

            ' The validator receives the company file's serial behind a fixed tag and a comma;
            ' when the file reports no serial, a fixed fallback serial is sent instead, so the
            ' MyobSerial is built from a non-empty string in both branches.
            If String.IsNullOrEmpty(oConn.CompanyFileInfo.SerialNumber) Then
                lsSerial = "PriteLor,QAZWSXEDCRFV"
            Else
                lsSerial = "PriteLor," & oConn.CompanyFileInfo.SerialNumber
            End If

            myLicenseValidationResult = myLicenseValidator.IsLicenseValid(New MyobSerial(lsSerial))
        Catch ex As Exception
            oBackgroundWork.ReportProgress(0, "")
            Throw New LicenseException("Unable to check your license with Cyvorix Business Solutions. You cannot perform an Export to MYOB until this problem is resolved. Please contact Cyvorix Business Solutions for more information.", ex)
        End Try

        ' Reached only when the validator returned a result; an invalid license stops the export
        ' here, before the connection state is read or any queue is built.
        If myLicenseValidationResult.IsValid = False Then
            oBackgroundWork.ReportProgress(0, "")
            Throw New LicenseException("Your license with Cyvorix Business Solutions has expired. You cannot perform the Export function without a valid license. Please contact Cyvorix Business Solutions to renew your license.")
        End If

        ' Remembers whether the caller already had the connection open, so the close near the end
        ' undoes only an open performed by this method.
        CompanyConnectionOpened = oConn.State = ConnectionState.Open
        oBackgroundWork.ReportProgress(20, "Export To MYOB...")

        ' Separate queues keep purchases, expenses and invoices apart, so each group is written by
        ' its own WriteQueue call and its results are read back from the connection before the
        ' next group is written.
        Dim oSuccessList As New ArrayList
        Dim oErrorList As New MyobErrorCollection
        Dim oItemQueue As New MyobWriteQueue
        Dim oExpenseQueue As New MyobWriteQueue
        Dim oInvoiceQueue As New MyobWriteQueue

        If Not CompanyConnectionOpened Then oConn.Open()

        oBackgroundWork.ReportProgress(30, "Preparing Purchase Transactions...")

        ' Each group is prepared only when the batch's GLExportInfo flag for it is set; a skipped
        ' group leaves its queue empty, and its write step below is then skipped by the Count
        ' check.
        If oBatch.GLExportInfo.ExportInventory Then
            ExportInventory(oBatch, oExclusions, oConn, oItemQueue, oBackgroundWork, oPurchaseExportOption)
        End If

        oBackgroundWork.ReportProgress(40, "Preparing Expense Transactions...")
        If oBatch.GLExportInfo.ExportExpenses Then
            ExportExpenses(oBatch, oExclusions, oConn, oExpenseQueue, oBackgroundWork, oExpenseExportOption)
        End If

        oBackgroundWork.ReportProgress(50, "Preparing Transactions...")
        If oBatch.GLExportInfo.ExportInvoices Then
            ExportInvoices(oBatch, oExclusions, oConn, oInvoiceQueue, oBackgroundWork, oInvoiceExportOption)
        End If

        ' A MyobDataException from the write is swallowed because the outcome is read back from
        ' the connection instead: LastWriteSuccessful and LastWriteErrors describe the most recent
        ' WriteQueue, so they are copied into the shared lists here, before the next queue is
        ' written and replaces them.
        If oItemQueue.Count > 0 Then
            'Write Purchase Transaction
            Try
                oBackgroundWork.ReportProgress(60, "Writing Purchase Transactions...")
                oConn.WriteQueue(oItemQueue)
            Catch ex As MyobDataException
                'nothing here
            End Try
            'Build Success Result
            oSuccessList.AddRange(oConn.LastWriteSuccessful)
            'Build Error Result
            For Each oError As Cyvorix.Framework.MyobDb.WriteModel.MyobError In oConn.LastWriteErrors
                oErrorList.Add(oError)
            Next
        End If

        ' Expenses are written after purchases and before invoices, with the same
        ' swallow-and-collect pattern appending to the same success and error lists.
        If oExpenseQueue.Count > 0 Then
            'Write Expense Transaction
            Try
                oBackgroundWork.ReportProgress(70, "Writing Expense Transactions...")
                oConn.WriteQueue(oExpenseQueue)
            Catch ex As MyobDataException
                'nothing here
            End Try
            'Build Success Result
            oSuccessList.AddRange(oConn.LastWriteSuccessful)
            'Build Error Result
            For Each oError As Cyvorix.Framework.MyobDb.WriteModel.MyobError In oConn.LastWriteErrors
                oErrorList.Add(oError)
            Next
        End If

        ' Invoices are written last; any customer and item card records queued alongside the sales
        ' lines go out in this same WriteQueue call.
        If oInvoiceQueue.Count > 0 Then
            'Write Invoice Transaction
            Try
                oBackgroundWork.ReportProgress(80, "Writing Invoice Transactions...")
                oConn.WriteQueue(oInvoiceQueue)
            Catch ex As MyobDataException
                'nothing here
            End Try
            'Build Success Result
            oSuccessList.AddRange(oConn.LastWriteSuccessful)
            'Build Error Result
            For Each oError As Cyvorix.Framework.MyobDb.WriteModel.MyobError In oConn.LastWriteErrors
                oErrorList.Add(oError)
            Next
        End If

        ' Closes the connection only when this method opened it, and only if it is still open at
        ' this point.
        If Not CompanyConnectionOpened Then
            If Not IsNothing(oConn) AndAlso _
        oConn.State = ConnectionState.Open Then oConn.Close()
        End If

        oBackgroundWork.ReportProgress(90, "Process completed.")

        ' The result holds successes and errors from every queue that was written; when no queue
        ' had records, both lists are empty.
        Return New Cyvorix.Framework.MyobDb.WriteModel.MyobResultObject(oSuccessList, oErrorList)

    End Function
    Private Function CalculateProgressSteps() As Integer
        Dim ProgressSteps As Integer
        ProgressSteps = 100

        Return ProgressSteps
    End Function

    ''' <summary>
    ''' Fills oQueue with customer cards, item cards and sales lines for each invoice transaction
    ''' not listed in oExclusions.Invoices. oInvoiceExportOption picks the item-sales or
    ''' service-sales mapping, and item cards are considered only for item sales. Existing customer
    ''' and item keys are read from the company file once, and amounts are pre-calculated onto the
    ''' detail rows before any record is built, because BuildSalesRecord reads the MYOB amount
    ''' columns set by PreCalculateInvoiceAmounts.
    ''' </summary>
    Public Sub ExportInvoices(oBatch As VelriRen.MyobLiveIntegration.CW.Batch, _
                            oExclusions As ExportExclusions, _
                            oConn As MyobFileConnection, _
                            oQueue As MyobWriteQueue, _
                            ByRef oBackgroundWork As System.ComponentModel.BackgroundWorker, _
                            oInvoiceExportOption As WebRequests.Enums.InvoiceExportOptions)

        If IsNothing(oBatch) Then
            Throw New ArgumentNullException("oBatch")
        End If
        If IsNothing(oExclusions) Then
            Throw New ArgumentNullException("oExclusions")
        End If
        If IsNothing(oConn) Then
            Throw New ArgumentNullException("oConn")
        End If
        If IsNothing(oBackgroundWork) Then
            Throw New ArgumentNullException("oBackgroundWork")
        End If

        Dim CompanyConnectionOpened As Boolean = oConn.State = ConnectionState.Open

        'Get the mapping for the list of MYOB tables we will be working with for This Export
        Dim oItemSalesMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ItemSalesTable.TableName)     'returns Nothing if not found
        Dim oServiceSalesMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ServiceSalesTable.TableName)     'returns Nothing if not found
        Dim oItemMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ItemsTable.TableName)     'returns Nothing if not found
        Dim oCustomerMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.CustomerCardsTable.TableName)     'returns Nothing if not found
        Dim oSalesMapping As MyobMapping = Nothing

        ' Only the ItemSales and ServiceSales options select a mapping; for any other option value
        ' oSalesMapping stays Nothing.
        Select Case oInvoiceExportOption
            Case VelriRen.MyobLiveIntegration.CW.Enums.InvoiceExportOptions.ItemSales
                oSalesMapping = oItemSalesMapping
            Case VelriRen.MyobLiveIntegration.CW.Enums.InvoiceExportOptions.ServiceSales
                oSalesMapping = oServiceSalesMapping
        End Select

        ' Read once per call: the card identifications and item numbers already in the company
        ' file. NeedToWriteCustomer and NeedToWriteItemInvoice use them to choose between the add
        ' and the update settings.
        Dim ExistingCustomerList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT CardIdentification FROM Customers", "CardIdentification", oConn)
        Dim ExistingItemList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT ItemNumber FROM Items", "ItemNumber", oConn)

        'Do pre-processing.  Calculate amounts that are necessary for writing sub-total records in Myob
        PreCalculateInvoiceAmounts(oBatch.InvoiceDataset, oSalesMapping, oExclusions)

        Dim oFirstRecord As MyobRecord = Nothing
        For Each oInvoiceTransaction As VelriRen.MyobLiveIntegration.CW.PSAInvoice.TransactionRow In oBatch.InvoiceDataset.Transaction
            If Not oExclusions.Invoices.Contains(oInvoiceTransaction) Then
                ' Resetting the head for each transaction makes the first sales line of every
                ' invoice the head of its own multi-line group, and later lines of that invoice
                ' point back to it through BuildSalesRecord.
                oFirstRecord = Nothing
                For Each oInvoiceTransactionDetail As TransactionDetailRow In oInvoiceTransaction.GetChildRows("Transaction_TransactionDetail")
                    'Only Add the Existing one to the Customer Queue if it Not exists in the existing MYOB Cards AND it doesn't exist in the Queue yet.
                    If NeedToWriteCustomer(oInvoiceTransaction.CustomerRow, ExistingCustomerList, oQueue) Then
                        ' The customer decision runs for every detail line, but the queue check
                        ' inside NeedToWriteCustomer finds a card already queued for the same
                        ' account number and returns False, so repeated lines of one customer do
                        ' not add repeated cards.
                        Dim CustomerRecord As MyobRecord = BuildCustomerRecord(oInvoiceTransactionDetail, oCustomerMapping)
                        oQueue.AddRecord(CustomerRecord)
                    End If

                    ' Item cards are only considered for item sales; for service sales the AndAlso
                    ' short-circuits and NeedToWriteItemInvoice is not called.
                    If oInvoiceExportOption = VelriRen.MyobLiveIntegration.CW.Enums.InvoiceExportOptions.ItemSales AndAlso NeedToWriteItemInvoice(oInvoiceTransactionDetail, ExistingItemList, oQueue) Then
                        ' Lines with GLTypeID ST or SD get neither an item card nor a sales
                        ' record, matching PreCalculateInvoiceAmounts, which also skips them and
                        ' leaves their MYOB amount columns unset.
                        If oInvoiceTransactionDetail.GLTypeID = "ST" OrElse oInvoiceTransactionDetail.GLTypeID = "SD" Then
                        Else
                            Dim ItemRecord As MyobRecord = BuildItemRecordFromInvoices(oInvoiceTransactionDetail, oItemMapping)
                            oQueue.AddRecord(ItemRecord)
                        End If
                    End If

                    If oInvoiceTransactionDetail.GLTypeID = "ST" OrElse oInvoiceTransactionDetail.GLTypeID = "SD" Then
                    Else
                        ' The current head is passed in before this line can become the head, so
                        ' the first line built for an invoice receives Nothing and is flagged as
                        ' the head itself.
                        Dim SalesRecord As MyobRecord = BuildSalesRecord(oInvoiceTransactionDetail, oSalesMapping, oFirstRecord)
                        oQueue.AddRecord(SalesRecord)
                        If oFirstRecord Is Nothing Then
                            oFirstRecord = SalesRecord
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills oQueue with supplier cards and service purchase lines for each expense transaction not
    ''' listed in oExclusions.Expenses. Only the ServicePurchases option selects a purchase mapping.
    ''' Amounts are pre-calculated before records are built, and unlike invoices and inventory there
    ''' is no GL type filter, so each detail line of an included transaction produces a record.
    ''' </summary>
    Public Sub ExportExpenses(oBatch As VelriRen.MyobLiveIntegration.CW.Batch, _
                    oExclusions As ExportExclusions, _
                    oConn As MyobFileConnection, _
                    oQueue As MyobWriteQueue, _
                    ByRef oBackgroundWork As System.ComponentModel.BackgroundWorker, _
                    oExpenseExportOption As WebRequests.Enums.ExpenseExportOptions)

        If IsNothing(oBatch) Then
            Throw New ArgumentNullException("oBatch")
        End If
        If IsNothing(oExclusions) Then
            Throw New ArgumentNullException("oExclusions")
        End If
        If IsNothing(oConn) Then
            Throw New ArgumentNullException("oConn")
        End If
        If IsNothing(oBackgroundWork) Then
            Throw New ArgumentNullException("oBackgroundWork")
        End If

        Dim CompanyConnectionOpened As Boolean = oConn.State = ConnectionState.Open

        'Get the mapping for the list of MYOB tables we will be working with for This Export
        Dim oServicePurchaseMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ServicePurchaseTable.TableName)
        Dim oSupplierCardMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.SupplierCardsTable.TableName)
        Dim oPurchaseMapping As MyobMapping = Nothing

        Select Case oExpenseExportOption
            Case VelriRen.MyobLiveIntegration.CW.Enums.ExpenseExportOptions.ServicePurchases
                oPurchaseMapping = oServicePurchaseMapping
        End Select
        ' Supplier card identifications already in the company file; expense vendors are looked up
        ' in this list by VendorNumber inside NeedToWriteSupplier.
        Dim ExistingSupplierList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT CardIdentification FROM Suppliers", "CardIdentification", oConn)

        'Do pre-processing.  Calculate amounts that are necessary for writing sub-total records in Myob
        PreCalculateExpenseAmounts(oBatch.ExpenseDataset, oExclusions)

        Dim oFirstRecord As MyobRecord = Nothing
        For Each oExpenseTransaction As VelriRen.MyobLiveIntegration.CW.PSAExpense.ExpenseTransactionRow In oBatch.ExpenseDataset.ExpenseTransaction
            If Not oExclusions.Expenses.Contains(oExpenseTransaction) Then
                oFirstRecord = Nothing
                For Each oExpenseTransactionDetail As ExpenseDetailRow In oExpenseTransaction.GetChildRows("ExpenseTransaction_ExpenseDetail")
                    'Only Add the Supplier Card that a) doesn't exist in the Queue or b) doesn't exist in the List of Existing MYOB Supplier
                    If NeedToWriteSupplier(oExpenseTransaction.VendorRow, ExistingSupplierList, oQueue) Then
                        ' Before a card is built for this line's vendor, NeedToWriteSupplier has
                        ' checked both the company file list and the queue and applied the
                        ' employee-as-supplier add or update setting.
                        Dim oSupplierRecord As MyobRecord = BuildSupplierRecord(oExpenseTransactionDetail, oSupplierCardMapping)
                        oQueue.AddRecord(oSupplierRecord)
                    End If

                    'Build the Expenses Record
                    Dim ExpensesRecord As MyobRecord = BuildExpensesRecord(oExpenseTransactionDetail, oPurchaseMapping, oFirstRecord)
                    oQueue.AddRecord(ExpensesRecord)
                    If oFirstRecord Is Nothing Then
                        oFirstRecord = ExpensesRecord
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills oQueue with supplier cards, item cards and purchase lines for each purchase
    ''' transaction not in oExclusions.Purchases. ItemPurchases or ServicePurchases picks the
    ''' purchase mapping, and item cards are considered only for item purchases. Freight lines and
    ''' lines with GLTypeID PT or FT produce no item or purchase record; freight instead reaches the
    ''' purchase records through the freight columns BuildPurchasesRecord fills from the parent
    ''' transaction.
    ''' </summary>
    Public Sub ExportInventory(oBatch As VelriRen.MyobLiveIntegration.CW.Batch, _
                            oExclusions As ExportExclusions, _
                            oConn As MyobFileConnection, _
                            oQueue As MyobWriteQueue, _
                            ByRef oBackgroundWork As System.ComponentModel.BackgroundWorker, _
                            oPurchaseExportOption As WebRequests.Enums.PurchaseExportOptions)

        If IsNothing(oBatch) Then
            Throw New ArgumentNullException("oBatch")
        End If
        If IsNothing(oExclusions) Then
            Throw New ArgumentNullException("oExclusions")
        End If
        If IsNothing(oConn) Then
            Throw New ArgumentNullException("oConn")
        End If
        If IsNothing(oBackgroundWork) Then
            Throw New ArgumentNullException("oBackgroundWork")
        End If

        Dim CompanyConnectionOpened As Boolean = oConn.State = ConnectionState.Open

        'Get the mapping for the list of MYOB tables we will be working with for This Export
        Dim oItemPurchasesMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ItemPurchasesTable.TableName)
        Dim oServicePurchasesMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ServicePurchaseTable.TableName)
        Dim oItemMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.ItemsTable.TableName)
        Dim oSupplierCardMapping As MyobMapping = Helper.GetMyobMapping(Constants.MyobConstants.SupplierCardsTable.TableName)
        Dim oPurchaseMapping As MyobMapping = Nothing

        Select Case oPurchaseExportOption
            Case VelriRen.MyobLiveIntegration.CW.Enums.PurchaseExportOptions.ItemPurchases
                oPurchaseMapping = oItemPurchasesMapping
            Case VelriRen.MyobLiveIntegration.CW.Enums.PurchaseExportOptions.ServicePurchases
                oPurchaseMapping = oServicePurchasesMapping
        End Select
        ' Both key lists come from the company file once per call; suppliers are matched by the
        ' vendor's AccountNumber and items by the detail line's ItemNumber.
        Dim ExistingSupplierList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT CardIdentification FROM Suppliers", "CardIdentification", oConn)
        Dim ExistingItemList As List(Of String) = Helper.RetrivingExistingMyobRecords("SELECT ItemNumber FROM Items", "ItemNumber", oConn)

        'Do pre-processing.  Calculate amounts that are necessary for writing sub-total records in Myob
        PreCalculateInventoryAmounts(oBatch.InventoryDataset, oPurchaseMapping, oExclusions)

        Dim oFirstRecord As MyobRecord = Nothing
        For Each oPurchaseTransaction As VelriRen.MyobLiveIntegration.CW.PSAInventory.PurchaseTransactionRow In oBatch.InventoryDataset.PurchaseTransaction
            If Not oExclusions.Purchases.Contains(oPurchaseTransaction) Then
                oFirstRecord = Nothing
                For Each oPurchaseTransactionDetail As PurchaseDetailRow In oPurchaseTransaction.GetChildRows("PurchaseTransaction_PurchaseDetail")
                    'Only Add the Supplier Card that a) doesn't exist in the Queue or b) doesn't exist in the List of Existing MYOB Supplier
                    If Not oPurchaseTransactionDetail.IsFreightPurchaseLine Then
                        ' Freight lines never trigger a supplier card; for other lines the company
                        ' file list, the queue and the supplier add or update settings decide.
                        If NeedToWriteSupplier(oPurchaseTransaction.VendorRow, ExistingSupplierList, oQueue) Then
                            Dim oSupplierRecord As MyobRecord = BuildSupplierRecord(oPurchaseTransactionDetail, oSupplierCardMapping)
                            oQueue.AddRecord(oSupplierRecord)
                        End If
                    End If

                    If oPurchaseExportOption = VelriRen.MyobLiveIntegration.CW.Enums.PurchaseExportOptions.ItemPurchases Then
                        ' These conditions are joined with And rather than AndAlso, so
                        ' NeedToWriteItemInventory is evaluated for every line under item
                        ' purchases, freight and PT or FT lines included, though its result only
                        ' matters when the other three conditions hold.
                        If Not oPurchaseTransactionDetail.IsFreightPurchaseLine And Not oPurchaseTransactionDetail.GLTypeID = "PT" And Not oPurchaseTransactionDetail.GLTypeID = "FT" And NeedToWriteItemInventory(oPurchaseTransactionDetail, ExistingItemList, oQueue) Then
                            'Build Item Card Record here
                            Dim ItemRecord As MyobRecord = BuildItemRecordFromInventory(oPurchaseTransactionDetail, oItemMapping)
                            oQueue.AddRecord(ItemRecord)
                        End If
                    End If

                    ' Same filter as the item-card check, so every line that reaches
                    ' BuildPurchasesRecord has had its amounts set by
                    ' PreCalculateInventoryAmounts, which skips PF, PT and FT lines.
                    If Not oPurchaseTransactionDetail.IsFreightPurchaseLine And Not oPurchaseTransactionDetail.GLTypeID = "PT" And Not oPurchaseTransactionDetail.GLTypeID = "FT" Then
                        'Build Purchase Record here
                        Dim PurchasesRecord As MyobRecord = BuildPurchasesRecord(oPurchaseTransactionDetail, oPurchaseMapping, oFirstRecord)
                        oQueue.AddRecord(PurchasesRecord)
                        ' The first purchase line of a transaction becomes the head that later
                        ' lines of the same transaction are linked to.
                        If oFirstRecord Is Nothing Then
                            oFirstRecord = PurchasesRecord
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Scans every record in the queue, with no early exit, and returns True when any customer card
    ''' record has a CardID equal to the row's AccountNumber. Cost grows with the queue, and it is
    ''' called once per detail line.
    ''' </summary>
    Private Function IsCustomerInQueue(oCustomerRow As WebRequests.PSAInvoice.CustomerRow, oQueue As MyobWriteQueue) As Boolean
        Dim FoundCustomerCard As Boolean = False

        For Each QueueItem As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oQueue.Records
            If QueueItem.Table.TableName = Constants.MyobConstants.CustomerCardsTable.TableName Then
                Dim CardID As String = QueueItem.Column("CardID").Value.ToString
                If CardID = oCustomerRow.AccountNumber Then
                    FoundCustomerCard = True
                End If
            End If
        Next

        Return FoundCustomerCard
    End Function

    ''' <summary>
    ''' For inventory vendors the queued card's CardID is compared with the configured
    ''' SupplierCardPrefix followed by the vendor AccountNumber; for example a prefix S and account
    ''' 100 match a queued CardID of S100.
    ''' </summary>
    Private Function IsSupplierInQueue(oVendorRow As WebRequests.PSAInventory.VendorRow, oQueue As MyobWriteQueue) As Boolean
        Dim FoundSupplierCard As Boolean = False

        For Each QueueItem As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oQueue.Records
            If QueueItem.Table.TableName = Constants.MyobConstants.SupplierCardsTable.TableName Then
                Dim CardID As String = QueueItem.Column("CardID").Value.ToString
                If CardID = String.Format("{0}{1}", Helper.Configuration.SupplierCardPrefix, oVendorRow.AccountNumber) Then
                    FoundSupplierCard = True
                End If
            End If
        Next

        Return FoundSupplierCard
    End Function

    ''' <summary>
    ''' For expense vendors the queued CardID is compared with VendorNumber directly, with no prefix
    ''' added.
    ''' </summary>
    Private Function IsSupplierInQueue(oVendorRow As WebRequests.PSAExpense.VendorRow, oQueue As MyobWriteQueue) As Boolean
        Dim FoundSupplierCard As Boolean = False

        For Each QueueItem As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oQueue.Records
            If QueueItem.Table.TableName = Constants.MyobConstants.SupplierCardsTable.TableName Then
                Dim CardID As String = QueueItem.Column("CardID").Value.ToString
                If CardID = oVendorRow.VendorNumber Then
                    FoundSupplierCard = True
                End If
            End If
        Next

        Return FoundSupplierCard
    End Function

    ''' <summary>
    ''' Returns True when a queued item card's ItemNumber column equals the invoice line's ItemID.
    ''' </summary>
    Private Function IsInvoiceItemInQueue(oItemRow As WebRequests.PSAInvoice.TransactionDetailRow, oQueue As MyobWriteQueue) As Boolean
        Dim FoundItem As Boolean = False

        For Each QueueItem As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oQueue.Records
            If QueueItem.Table.TableName = Constants.MyobConstants.ItemsTable.TableName Then
                Dim ItemNumber As String = QueueItem.Column("ItemNumber").Value.ToString
                If ItemNumber = oItemRow.ItemID Then
                    FoundItem = True
                End If
            End If
        Next

        Return FoundItem
    End Function

    ''' <summary>
    ''' Returns True when a queued item card's ItemNumber column equals the purchase line's ItemID.
    ''' </summary>
    Private Function IsInventoryItemInQueue(oItemRow As WebRequests.PSAInventory.PurchaseDetailRow, oQueue As MyobWriteQueue) As Boolean
        Dim FoundItem As Boolean = False

        For Each QueueItem As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord In oQueue.Records
            If QueueItem.Table.TableName = Constants.MyobConstants.ItemsTable.TableName Then
                Dim ItemNumber As String = QueueItem.Column("ItemNumber").Value.ToString
                If ItemNumber = oItemRow.ItemID Then
                    FoundItem = True
                End If
            End If
        Next

        Return FoundItem
    End Function

    ''' <summary>
    ''' An account missing from the company file needs IsAddMYOBCustomerCards, and one already there
    ''' needs IsUpdatedMYOBCustomerCards; in both cases a card already queued in this run blocks
    ''' another. For example, an existing account with updates switched off returns False even if it
    ''' was never queued. ExistingCustomerList is not checked here and must not be Nothing, since
    ''' Contains is called on it.
    ''' </summary>
    Private Function NeedToWriteCustomer(oCustomerRow As WebRequests.PSAInvoice.CustomerRow, ExistingCustomerList As List(Of String), oQueue As MyobWriteQueue) As Boolean
        If IsNothing(oCustomerRow) Then
            Throw New ArgumentNullException("oCustomerRow")
        End If

        If IsNothing(oQueue) Then
            Throw New ArgumentNullException("oQueue")
        End If

        Dim NeedToWriteCustomerCard As Boolean = False

        If Not ExistingCustomerList.Contains(oCustomerRow.AccountNumber) Then
            If Helper.Configuration.IsAddMYOBCustomerCards Then
                If Not IsCustomerInQueue(oCustomerRow, oQueue) Then
                    NeedToWriteCustomerCard = True
                End If
            End If
        Else
            If Helper.Configuration.IsUpdatedMYOBCustomerCards Then
                If Not IsCustomerInQueue(oCustomerRow, oQueue) Then
                    NeedToWriteCustomerCard = True
                End If
            End If
        End If

        Return NeedToWriteCustomerCard
    End Function

    ''' <summary>
    ''' Inventory vendors: presence in the company file is tested by AccountNumber, and the
    ''' IsAddMYOBSupplierCards or IsUpdateMYOBSupplierCards setting then applies, with a card
    ''' already queued blocking another in either case.
    ''' </summary>
    Private Function NeedToWriteSupplier(oVendorRow As WebRequests.PSAInventory.VendorRow, ExistingSupplierList As List(Of String), oQueue As MyobWriteQueue) As Boolean
        If IsNothing(oVendorRow) Then
            Throw New ArgumentNullException("oVendorRow")
        End If

        If IsNothing(oQueue) Then
            Throw New ArgumentNullException("oQueue")
        End If

        Dim NeedToWriteSupplierCard As Boolean = False

        If Not ExistingSupplierList.Contains(oVendorRow.AccountNumber) Then
            If Helper.Configuration.IsAddMYOBSupplierCards Then
                If Not IsSupplierInQueue(oVendorRow, oQueue) Then
                    NeedToWriteSupplierCard = True
                End If
            End If
        Else
            If Helper.Configuration.IsUpdateMYOBSupplierCards Then
                If Not IsSupplierInQueue(oVendorRow, oQueue) Then
                    NeedToWriteSupplierCard = True
                End If
            End If
        End If

        Return NeedToWriteSupplierCard
    End Function
    ''' <summary>
    ''' Expense vendors: presence is tested by VendorNumber, and the employee-as-supplier add and
    ''' update settings apply instead of the ordinary supplier ones; a card already queued blocks
    ''' another.
    ''' </summary>
    Private Function NeedToWriteSupplier(oVendorRow As WebRequests.PSAExpense.VendorRow, ExistingSupplierList As List(Of String), oQueue As MyobWriteQueue) As Boolean
        If IsNothing(oVendorRow) Then
            Throw New ArgumentNullException("oVendorRow")
        End If

        If IsNothing(oQueue) Then
            Throw New ArgumentNullException("oQueue")
        End If

        Dim NeedToWriteSupplierCard As Boolean = False

        If Not ExistingSupplierList.Contains(oVendorRow.VendorNumber) Then
            If Helper.Configuration.IsAddMYOBEmployeeAsSupplierCards Then
                If Not IsSupplierInQueue(oVendorRow, oQueue) Then
                    NeedToWriteSupplierCard = True
                End If
            End If
        Else
            If Helper.Configuration.IsUpdateMYOBEmployeeAsSupplierCards Then
                If Not IsSupplierInQueue(oVendorRow, oQueue) Then
                    NeedToWriteSupplierCard = True
                End If
            End If
        End If

        Return NeedToWriteSupplierCard
    End Function

    ''' <summary>
    ''' Presence in the company file is tested by the line's ItemNumber, while the queue check
    ''' compares ItemID; IsAddMYOBItemCard governs new items and IsUpdateMYOBItems governs existing
    ''' ones.
    ''' </summary>
    Private Function NeedToWriteItemInvoice(oItemRow As WebRequests.PSAInvoice.TransactionDetailRow, ExistingItemList As List(Of String), oQueue As MyobWriteQueue) As Boolean
        If IsNothing(oItemRow) Then
            Throw New ArgumentNullException("oItemRow")
        End If

        If IsNothing(oQueue) Then
            Throw New ArgumentNullException("oQueue")
        End If

        Dim NeedToWriteItem As Boolean = False

        If Not ExistingItemList.Contains(oItemRow.ItemNumber) Then
            If Helper.Configuration.IsAddMYOBItemCard Then
                If Not IsInvoiceItemInQueue(oItemRow, oQueue) Then
                    NeedToWriteItem = True
                End If
            End If
        Else
            If Helper.Configuration.IsUpdateMYOBItems Then
                If Not IsInvoiceItemInQueue(oItemRow, oQueue) Then
                    NeedToWriteItem = True
                End If
            End If
        End If

        Return NeedToWriteItem
    End Function

    ''' <summary>
    ''' Same rule for purchase lines: the company file is checked by ItemNumber, the queue by
    ''' ItemID, with the same add and update item settings.
    ''' </summary>
    Private Function NeedToWriteItemInventory(oItemRow As WebRequests.PSAInventory.PurchaseDetailRow, ExistingItemList As List(Of String), oQueue As MyobWriteQueue) As Boolean
        If IsNothing(oItemRow) Then
            Throw New ArgumentNullException("oItemRow")
        End If

        If IsNothing(oQueue) Then
            Throw New ArgumentNullException("oQueue")
        End If

        Dim NeedToWriteItem As Boolean = False

        If Not ExistingItemList.Contains(oItemRow.ItemNumber) Then
            If Helper.Configuration.IsAddMYOBItemCard Then
                If Not IsInventoryItemInQueue(oItemRow, oQueue) Then
                    NeedToWriteItem = True
                End If
            End If
        Else
            If Helper.Configuration.IsUpdateMYOBItems Then
                If Not IsInventoryItemInQueue(oItemRow, oQueue) Then
                    NeedToWriteItem = True
                End If
            End If
        End If

        Return NeedToWriteItem
    End Function

    ''' <summary>
    ''' Writes the MYOB amount columns onto each invoice detail row of every included transaction,
    ''' skipping ST and SD lines, and hands each processed line with its tax key and rate to a
    ''' TaxCalculator created for that invoice alone. CalculateTax runs once all lines of the
    ''' invoice are added, so tax items are never mixed across invoices. Nothing is returned: the
    ''' results live on the rows and are read later by BuildSalesRecord.
    ''' </summary>
    Private Sub PreCalculateInvoiceAmounts(Invoices As PSAInvoice, oSalesMapping As MyobMapping, oExclusions As ExportExclusions)
        Dim fQuantity As Decimal
        Dim fUnitIncTaxPrice As Decimal
        Dim fUnitExTaxPrice As Decimal
        Dim fTotalExTaxPrice As Decimal
        Dim fTotalDiscountTaxPrice As Decimal
        Dim sTaxKey As String
        Dim fTaxRate As Decimal
        Dim iMultiplier As Integer


        For Each oInvoiceTransaction As VelriRen.MyobLiveIntegration.CW.PSAInvoice.TransactionRow In Invoices.Transaction
            If Not oExclusions.Invoices.Contains(oInvoiceTransaction) Then
                Dim TaxCalculatorForThisInvoice As New VelriRen.MyobIntegration.BLL.TaxCalculator.TaxCalculator
                For Each oTransactionDetail As WebRequests.PSAInvoice.TransactionDetailRow In oInvoiceTransaction.GetChildRows("Transaction_TransactionDetail")
                    'Don't need to Calculate Amounts for Sales Tax and Sales Discount
                    If Not oTransactionDetail.GLTypeID = "ST" And Not oTransactionDetail.GLTypeID = "SD" Then

                        ' When ItemPrice equals Total the line counts as a single unit whatever
                        ' its Quantity: ItemPrice 50, Quantity 2, Total 50 gives fQuantity 1 and a
                        ' unit value of 50. Otherwise Quantity is used: ItemPrice 10, Quantity 3,
                        ' Total 27 gives fTotalExTaxPrice 30 and fUnitIncTaxPrice 9.
                        fQuantity = If(oTransactionDetail.ItemPrice = oTransactionDetail.Total, 1, oTransactionDetail.Quantity)
                        fUnitExTaxPrice = oTransactionDetail.ItemPrice * fQuantity
                        fTotalExTaxPrice = Math.Round(fUnitExTaxPrice, 2, MidpointRounding.AwayFromZero)
                        fTotalDiscountTaxPrice = fTotalExTaxPrice - oTransactionDetail.Total

                        ' A zero quantity would make the division fail, so the whole Total is
                        ' taken as the unit value instead.
                        If fQuantity = 0 Then
                            fUnitIncTaxPrice = oTransactionDetail.Total
                        Else
                            fUnitIncTaxPrice = oTransactionDetail.Total / fQuantity
                        End If

                        ' The line's Taxable flag picks the configured GST rate or zero, and the
                        ' matching key, Taxable or NonTaxable, goes with the line to the tax
                        ' calculator.
                        If oTransactionDetail.Taxable Then
                            fTaxRate = Convert.ToDecimal(_Configuration.GSTTaxRate)
                            sTaxKey = "Taxable"
                        Else
                            fTaxRate = 0D
                            sTaxKey = "NonTaxable"
                        End If

                        ' A negative ItemPrice moves the minus sign onto the quantity in the
                        ' item-sales figures: ItemPrice -10, Quantity 3, Total -30 gives
                        ' fUnitIncTaxPrice -10, MYOBQuantity -3 and MYOBExTaxPrice 10.
                        If oTransactionDetail.ItemPrice < 0 Then
                            iMultiplier = -1
                        Else
                            iMultiplier = 1
                        End If

                        ' oSalesMapping is read for every processed line, so a mapping must have
                        ' been selected by the caller. For item sales, MYOBExTaxPrice holds the
                        ' per-unit value after discount, and MYOBIncTaxPrice is that value times
                        ' one plus the rate, rounded to cents away from zero: 9 at a rate of 0.1
                        ' gives 9.9.
                        If oSalesMapping.MyobTableName = Constants.MyobConstants.ItemSalesTable.TableName Then
                            oTransactionDetail.MYOBQuantity = oTransactionDetail.Quantity * iMultiplier
                            oTransactionDetail.MYOBExTaxPrice = fUnitIncTaxPrice * iMultiplier
                            oTransactionDetail.MYOBIncTaxPrice = Math.Round(oTransactionDetail.MYOBExTaxPrice * (1 + fTaxRate), 2, MidpointRounding.AwayFromZero)
                            oTransactionDetail.MYOBExTaxTotal = fTotalExTaxPrice * iMultiplier
                            ' Both zero guards keep the discount formula from dividing by zero; a
                            ' zero unit value or a zero MYOBQuantity gives a discount of 0.
                            If fUnitIncTaxPrice = 0 Then
                                oTransactionDetail.MYOBDiscount = 0
                            Else
                                If (oTransactionDetail.MYOBQuantity * fUnitIncTaxPrice) = 0 Then
                                    oTransactionDetail.MYOBDiscount = 0
                                Else
                                    ' The percentage compares the undiscounted total with quantity
                                    ' times the discounted unit value, rounded to 6 places with
                                    ' banker's rounding. With ItemPrice 10, Quantity 3, Total 27
                                    ' this computes (1 - 30 / (3 x 9)) x 100, giving -11.111111.
                                    oTransactionDetail.MYOBDiscount = Math.Round((1 - fTotalExTaxPrice / (oTransactionDetail.MYOBQuantity * fUnitIncTaxPrice)) * 100, 6, MidpointRounding.ToEven)
                                End If
                            End If
                        ElseIf oSalesMapping.MyobTableName = Constants.MyobConstants.ServiceSalesTable.TableName Then
                            ' For service sales MYOBQuantity is set only when the unit value is
                            ' non-zero, the ex-tax total is stored without the negative-price
                            ' multiplier, and the unit price columns are not set at all.
                            If fUnitIncTaxPrice = 0 Then
                                oTransactionDetail.MYOBDiscount = 0
                            Else
                                oTransactionDetail.MYOBQuantity = oTransactionDetail.Quantity * iMultiplier
                                oTransactionDetail.MYOBDiscount = Math.Round((1 - fTotalExTaxPrice / (oTransactionDetail.MYOBQuantity * fUnitIncTaxPrice)) * 100, 6, MidpointRounding.ToEven)
                            End If
                            oTransactionDetail.MYOBExTaxTotal = fTotalExTaxPrice
                        End If

                        ' Tax is taken from the stored ex-tax total for both sales types and
                        ' rounded to cents away from zero, and the inc-tax total is their sum: an
                        ' ex-tax total of 30 at a rate of 0.1 gives tax 3 and a total of 33.
                        oTransactionDetail.MYOBTax = Math.Round(oTransactionDetail.MYOBExTaxTotal * fTaxRate, 2, MidpointRounding.AwayFromZero)
                        oTransactionDetail.MYOBIncTaxTotal = oTransactionDetail.MYOBExTaxTotal + oTransactionDetail.MYOBTax
                        TaxCalculatorForThisInvoice.AddTaxItem(New InvoiceTaxItem(oTransactionDetail, sTaxKey, fTaxRate))
                    End If
                Next
                TaxCalculatorForThisInvoice.CalculateTax()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same scheme for the purchase lines of each included purchase transaction, skipping GLTypeID
    ''' PF, PT and FT, with a separate TaxCalculator per transaction. Item purchases use Cost as the
    ''' ex-tax unit price and Total as the ex-tax total; at a rate of 0.1, Cost 5, Quantity 4 and
    ''' Total 20 give MYOBIncTaxPrice 5.5, MYOBTax 2 and MYOBIncTaxTotal 22.
    ''' </summary>
    Private Sub PreCalculateInventoryAmounts(Purchases As PSAInventory, oPurchasesMapping As MyobMapping, oExclusions As ExportExclusions)
        Dim sTaxKey As String
        Dim fTaxRate As Decimal
        Dim iMultiplier As Integer


        For Each oPurchaseTransaction As VelriRen.MyobLiveIntegration.CW.PSAInventory.PurchaseTransactionRow In Purchases.PurchaseTransaction
            If Not oExclusions.Purchases.Contains(oPurchaseTransaction) Then
                Dim TaxCalculatorForThisInventory As New VelriRen.MyobIntegration.BLL.TaxCalculator.TaxCalculator
                For Each oPurchaseTransactionDetail As WebRequests.PSAInventory.PurchaseDetailRow In oPurchaseTransaction.GetChildRows("PurchaseTransaction_PurchaseDetail")
                    If Not oPurchaseTransactionDetail.GLTypeID = "PF" And Not oPurchaseTransactionDetail.GLTypeID = "PT" And Not oPurchaseTransactionDetail.GLTypeID = "FT" Then

                        If oPurchaseTransactionDetail.Taxable Then
                            fTaxRate = Convert.ToDecimal(_Configuration.GSTTaxRate)
                            sTaxKey = "Taxable"
                        Else
                            fTaxRate = 0D
                            sTaxKey = "NonTaxable"
                        End If

                        If oPurchasesMapping.MyobTableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
                            ' The multiplier is chosen only in the item-purchases branch; a
                            ' negative Cost negates quantity, unit price and total together, so
                            ' Cost -5, Quantity 2, Total -10 gives MYOBQuantity -2, MYOBExTaxPrice
                            ' 5 and MYOBExTaxTotal 10.
                            If oPurchaseTransactionDetail.Cost < 0 Then 'changes for -ve qty case as well as -ve Ex Tax Price
                                iMultiplier = -1
                            Else
                                iMultiplier = 1
                            End If
                            oPurchaseTransactionDetail.MYOBQuantity = oPurchaseTransactionDetail.Quantity * iMultiplier
                            oPurchaseTransactionDetail.MYOBExTaxPrice = oPurchaseTransactionDetail.Cost * iMultiplier
                            oPurchaseTransactionDetail.MYOBIncTaxPrice = Math.Round(oPurchaseTransactionDetail.MYOBExTaxPrice * (1 + fTaxRate), 2, MidpointRounding.AwayFromZero)
                            oPurchaseTransactionDetail.MYOBExTaxTotal = oPurchaseTransactionDetail.Total * iMultiplier 'for -ve Qty and -ve Ex Tax Price are Multiplied
                        ElseIf oPurchasesMapping.MyobTableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
                            ' Service purchases store only the ex-tax total, taken from Total
                            ' unchanged, with no sign handling.
                            oPurchaseTransactionDetail.MYOBExTaxTotal = oPurchaseTransactionDetail.Total
                        End If

                        ' Tax and inc-tax total follow the same rounding as sales: the ex-tax
                        ' total times the rate, rounded to cents away from zero, then added back.
                        oPurchaseTransactionDetail.MYOBTax = Math.Round(oPurchaseTransactionDetail.MYOBExTaxTotal * fTaxRate, 2, MidpointRounding.AwayFromZero)
                        oPurchaseTransactionDetail.MYOBIncTaxTotal = oPurchaseTransactionDetail.MYOBExTaxTotal + oPurchaseTransactionDetail.MYOBTax
                        TaxCalculatorForThisInventory.AddTaxItem(New InventoryTaxItem(oPurchaseTransactionDetail, sTaxKey, fTaxRate))
                    End If
                Next
                TaxCalculatorForThisInventory.CalculateTax()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Treats each expense line's Total as tax-inclusive and backs the ex-tax amount out of it. The
    ''' rate comes from the IsTaxIncludedExpense setting rather than from a flag on the line, so
    ''' every line in the run gets the same treatment. At a rate of 0.1 a Total of 110 gives an
    ''' ex-tax amount of 100 and tax of 10; with the setting off the rate is 0, so the ex-tax amount
    ''' equals Total and tax is 0.
    ''' </summary>
    Private Sub PreCalculateExpenseAmounts(Expenses As PSAExpense, oExclusions As ExportExclusions)
        Dim fTaxRate As Decimal
        Dim sTaxKey As String

        For Each oExpenseTransaction As VelriRen.MyobLiveIntegration.CW.PSAExpense.ExpenseTransactionRow In Expenses.ExpenseTransaction
            If Not oExclusions.Expenses.Contains(oExpenseTransaction) Then
                Dim TaxCalculatorForThisExpense As New VelriRen.MyobIntegration.BLL.TaxCalculator.TaxCalculator
                For Each oExpenseTransactionDetail As WebRequests.PSAExpense.ExpenseDetailRow In oExpenseTransaction.GetChildRows("ExpenseTransaction_ExpenseDetail")

                    If _Configuration.IsTaxIncludedExpense = True Then
                        fTaxRate = Convert.ToDecimal(_Configuration.GSTTaxRate)
                        sTaxKey = "Taxable"
                    Else
                        fTaxRate = 0D
                        sTaxKey = "NonTaxable"
                    End If

                    oExpenseTransactionDetail.MYOBIncTaxTotal = oExpenseTransactionDetail.Total
                    oExpenseTransactionDetail.MYOBExTaxTotal = Math.Round(oExpenseTransactionDetail.MYOBIncTaxTotal / (1 + fTaxRate), 2, MidpointRounding.AwayFromZero)
                    ' Tax is the remainder after rounding rather than a separately rounded
                    ' product, so ex-tax plus tax equals Total exactly; a Total of 10 at 0.1 gives
                    ' an ex-tax amount of 9.09 and tax of 0.91.
                    oExpenseTransactionDetail.MYOBTax = oExpenseTransactionDetail.MYOBIncTaxTotal - oExpenseTransactionDetail.MYOBExTaxTotal

                    TaxCalculatorForThisExpense.AddTaxItem(New ExpenseTaxItem(oExpenseTransactionDetail, sTaxKey, fTaxRate))
                Next
                TaxCalculatorForThisExpense.CalculateTax()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds a customer card purely from the mapping's Customer datasource; no field is overridden
    ''' afterwards.
    ''' </summary>
    Private Function BuildCustomerRecord(oTransactionDetail As WebRequests.PSAInvoice.TransactionDetailRow, _
                                oCustomerMapping As MyobMapping) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oCustomerMapping) Then
            Throw New ArgumentNullException("oCustomerMapping")
        End If

        Return BuildMyobRecordFromMapping(oTransactionDetail, oCustomerMapping, Enums.DatasourceNameEnum.Customer)

    End Function

    ''' <summary>
    ''' After mapping, CardID is replaced with the transaction's VendorAccountNumber and the contact
    ''' name becomes FirstName and LastName joined by a space, cut to 25 characters.
    ''' </summary>
    Private Function BuildSupplierRecord(oPurchaseTransactionDetail As WebRequests.PSAInventory.PurchaseDetailRow, _
                                oSupplierMapping As MyobMapping) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oPurchaseTransactionDetail) Then
            Throw New ArgumentNullException("oPurchaseTransactionDetail")
        End If
        If IsNothing(oSupplierMapping) Then
            Throw New ArgumentNullException("oSupplierMapping")
        End If

        Dim ThisRecord As MyobRecord = BuildMyobRecordFromMapping(oPurchaseTransactionDetail, oSupplierMapping, Enums.DatasourceNameEnum.Vendor)
        ThisRecord.Column("CardID").Value = String.Format("{0}", oPurchaseTransactionDetail.PurchaseTransactionRow.VendorAccountNumber)

        Dim lsString As String
        lsString = String.Format("{0} {1}", oPurchaseTransactionDetail.PurchaseTransactionRow.VendorRow.FirstName, oPurchaseTransactionDetail.PurchaseTransactionRow.VendorRow.LastName)

        ' Names of 24 characters or fewer are stored whole; longer ones keep their first 25
        ' characters, so a 30-character name loses its last 5.
        If lsString.Length < 25 Then
            ThisRecord.Column("Address1ContactName").Value = String.Format("{0} {1}", oPurchaseTransactionDetail.PurchaseTransactionRow.VendorRow.FirstName, oPurchaseTransactionDetail.PurchaseTransactionRow.VendorRow.LastName)
        Else
            ThisRecord.Column("Address1ContactName").Value = lsString.Substring(0, 25)
        End If

        Return ThisRecord

    End Function
    ''' <summary>
    ''' Expense version: CardID comes from the expense transaction's VendorTruncatedNumber, and the
    ''' contact name follows the same 25-character rule.
    ''' </summary>
    Private Function BuildSupplierRecord(oExpenseTransactionDetail As WebRequests.PSAExpense.ExpenseDetailRow, _
                        oSupplierMapping As MyobMapping) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oExpenseTransactionDetail) Then
            Throw New ArgumentNullException("oExpenseTransactionDetail")
        End If
        If IsNothing(oSupplierMapping) Then
            Throw New ArgumentNullException("oSupplierMapping")
        End If

        Dim ThisRecord As MyobRecord = BuildMyobRecordFromMapping(oExpenseTransactionDetail, oSupplierMapping, Enums.DatasourceNameEnum.VendorFromExpenses)
        ThisRecord.Column("CardID").Value = String.Format("{0}", oExpenseTransactionDetail.ExpenseTransactionRow.VendorTruncatedNumber)

        Dim lsString As String
        lsString = String.Format("{0} {1}", oExpenseTransactionDetail.ExpenseTransactionRow.VendorRow.FirstName, oExpenseTransactionDetail.ExpenseTransactionRow.VendorRow.LastName)

        If lsString.Length < 25 Then
            ThisRecord.Column("Address1ContactName").Value = String.Format("{0} {1}", oExpenseTransactionDetail.ExpenseTransactionRow.VendorRow.FirstName, oExpenseTransactionDetail.ExpenseTransactionRow.VendorRow.LastName)
        Else
            ThisRecord.Column("Address1ContactName").Value = lsString.Substring(0, 25)
        End If

        Return ThisRecord

    End Function
    ''' <summary>
    ''' ItemNumber is forced to the line's ItemNumber, and the Inventory, Sell and Buy flags are
    ''' switched on from whichever account columns the mapping filled. FormatMappingValue has
    ''' already turned account codes into integers, with 0 for blank or unconvertible codes, so a
    ''' non-zero value means an account was mapped. Sell and Buy also take the configured sold and
    ''' bought tax codes.
    ''' </summary>
    Private Function BuildItemRecordFromInvoices(oTransactionDetail As WebRequests.PSAInvoice.TransactionDetailRow, _
                                oItemMapping As MyobMapping) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oItemMapping) Then
            Throw New ArgumentNullException("oItemMapping")
        End If

        Dim ThisRecord As MyobRecord = BuildMyobRecordFromMapping(oTransactionDetail, oItemMapping, Enums.DatasourceNameEnum.ItemsFromInvoices)
        Dim oPsa As New PSAAccountingPackageClass(oTransactionDetail)
        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber

        ' Convert.ToInt32 turns an unset (Nothing) column value into 0, so an account column the
        ' mapping left empty leaves its flag untouched.
        If Convert.ToInt32(ThisRecord.Column("AssetAccount").Value) <> 0 Then
            ThisRecord.Column("Inventory").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
        End If

        If Convert.ToInt32(ThisRecord.Column("IncomeAccount").Value) <> 0 Then
            ThisRecord.Column("Sell").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
            ThisRecord.Column("TaxCodeWhenSold").Value = _Configuration.MYOBTaxCodeWhenSold
        End If

        If Convert.ToInt32(ThisRecord.Column("ExpenseAccount").Value) <> 0 Then
            ThisRecord.Column("Buy").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
            ThisRecord.Column("TaxCodeWhenBought").Value = _Configuration.MYOBTaxCodeWhenBought
        End If

        Return ThisRecord

    End Function

    ''' <summary>
    ''' Purchase version of the item card: the same account-driven flags and tax codes, applied in a
    ''' different order that does not change the result.
    ''' </summary>
    Private Function BuildItemRecordFromInventory(oTransactionDetail As WebRequests.PSAInventory.PurchaseDetailRow, _
                        oItemMapping As MyobMapping) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oItemMapping) Then
            Throw New ArgumentNullException("oItemMapping")
        End If

        Dim ThisRecord As MyobRecord = BuildMyobRecordFromMapping(oTransactionDetail, oItemMapping, Enums.DatasourceNameEnum.ItemsFromInventory)
        Dim oPsa As New PSAAccountingPackageClass(oTransactionDetail)
        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber

        If Convert.ToInt32(ThisRecord.Column("IncomeAccount").Value) <> 0 Then
            ThisRecord.Column("Sell").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
            ThisRecord.Column("TaxCodeWhenSold").Value = _Configuration.MYOBTaxCodeWhenSold
        End If

        If Convert.ToInt32(ThisRecord.Column("ExpenseAccount").Value) <> 0 Then
            ThisRecord.Column("Buy").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
            ThisRecord.Column("TaxCodeWhenBought").Value = _Configuration.MYOBTaxCodeWhenBought
        End If

        If Convert.ToInt32(ThisRecord.Column("AssetAccount").Value) <> 0 Then
            ThisRecord.Column("Inventory").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
        End If

        Return ThisRecord

    End Function

    ''' <summary>
    ''' Builds one sales line: mapped fields first, then amounts from the pre-calculated MYOB
    ''' columns, item number or description, tax code, location, payment terms, statuses, category
    ''' and Tag. The mapping's table name picks item or service sales. The row hierarchy must
    ''' contain the Transaction table, whose BillingTerms drive the payment-term matching.
    ''' </summary>
    Private Function BuildSalesRecord(oTransactionDetail As WebRequests.PSAInvoice.TransactionDetailRow, _
                                oItemSalesMapping As MyobMapping, _
                                firstRecord As MyobRecord) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oItemSalesMapping) Then
            Throw New ArgumentNullException("oItemSalesMapping")
        End If

        Dim ThisRecord As MyobRecord = Nothing
        Dim ThisMappingDatasource As MappingDatasource
        If oItemSalesMapping.MyobTableName = Constants.MyobConstants.ItemSalesTable.TableName Then
            ThisRecord = BuildMyobRecordFromMapping(oTransactionDetail, oItemSalesMapping, Enums.DatasourceNameEnum.ItemSalesFromInvoices)
            ThisMappingDatasource = Helper.FindMappingDatasource(Enums.DatasourceNameEnum.ItemSalesFromInvoices, oItemSalesMapping.MappingDatasourceList, True)
        ElseIf oItemSalesMapping.MyobTableName = Constants.MyobConstants.ServiceSalesTable.TableName Then
            ThisRecord = BuildMyobRecordFromMapping(oTransactionDetail, oItemSalesMapping, Enums.DatasourceNameEnum.ServiceSalesFromInvoices)
            ThisMappingDatasource = Helper.FindMappingDatasource(Enums.DatasourceNameEnum.ServiceSalesFromInvoices, oItemSalesMapping.MappingDatasourceList, True)
        End If
        ' The hierarchy is built again here, apart from the one inside BuildMyobRecordFromMapping,
        ' to reach the parent Transaction row.
        Dim RowHeirarchyHash As Hashtable = BuildRowHeirarchyHash(oTransactionDetail, ThisMappingDatasource)

        'If the Transaction Table is not in the hash, throw invalid operation exception because I don't know how to build a sales record without it
        Dim TableName As String = "Transaction"
        If Not RowHeirarchyHash.ContainsKey(TableName) Then
            Throw New InvalidOperationException(String.Format("Cannot find source with table name '{0}' in oTableStructureHash.", TableName))
        Else
            Dim oTransactionRow As DataRow = RowHeirarchyHash(TableName)
            Dim vBillingTerms As String = oTransactionRow("BillingTerms").ToString.Trim  ''Provide for Payment Terms

            If firstRecord Is Nothing Then
                ThisRecord.IsFirstMultiLineRecord = True
            Else
                ThisRecord.IsFirstMultiLineRecord = False
                ThisRecord.FirstMultiLineRecord = firstRecord
            End If

            'Below are used for Sales and Tax Amount Update
            Dim sQuantity As String = String.Empty
            Dim sUnitExTaxPrice As String = String.Empty
            Dim sUnitIncTaxPrice As String = String.Empty
            Dim sTotalExTaxPrice As String = String.Empty
            Dim sTotalIncTaxPrice As String = String.Empty
            Dim sAmountTax As String = String.Empty
            Dim sDiscount As String = String.Empty
            Dim ExTaxAmount As String = String.Empty
            Dim IncTaxAmount As String = String.Empty
            Dim TaxAmount As String = String.Empty

            ' Column names differ by MYOBCountry: AUS uses ExTaxPrice, ExTaxTotal and ExTaxAmount,
            ' while NZ uses Price, Total and Amount for the same values; the quantity, inc-tax,
            ' GST and discount names are shared.
            If Helper.Configuration.MYOBCountry = "AUS" Then
                sQuantity = "Quantity"
                sUnitExTaxPrice = "ExTaxPrice"
                sUnitIncTaxPrice = "IncTaxPrice"
                sTotalExTaxPrice = "ExTaxTotal"
                sTotalIncTaxPrice = "IncTaxTotal"
                sAmountTax = "GSTAmount"

                ExTaxAmount = "ExTaxAmount"
                IncTaxAmount = "IncTaxAmount"
                TaxAmount = "GSTAmount"

                sDiscount = "Discount"
            ElseIf Helper.Configuration.MYOBCountry = "NZ" Then
                sQuantity = "Quantity"
                sUnitExTaxPrice = "Price"
                sUnitIncTaxPrice = "IncTaxPrice"
                sTotalExTaxPrice = "Total"
                sTotalIncTaxPrice = "IncTaxTotal"
                sAmountTax = "GSTAmount"

                ExTaxAmount = "Amount"
                IncTaxAmount = "IncTaxAmount"
                TaxAmount = "GSTAmount"

                sDiscount = "Discount"
            End If

            'AMOUNTS UPDATES
            If oItemSalesMapping.MyobTableName = Constants.MyobConstants.ItemSalesTable.TableName Then
                ' Item sales receive unit and total figures plus the discount, while service sales
                ' receive only the three amount totals; each Decimal is stored as a Double.
                ThisRecord.Column(sQuantity).Value = Convert.ToDouble(oTransactionDetail.MYOBQuantity)
                ThisRecord.Column(sUnitExTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxPrice)
                ThisRecord.Column(sUnitIncTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxPrice)
                ThisRecord.Column(sTotalExTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxTotal)
                ThisRecord.Column(sTotalIncTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxTotal)
                ThisRecord.Column(sAmountTax).Value = Convert.ToDouble(oTransactionDetail.MYOBTax)
                ThisRecord.Column(sDiscount).Value = Convert.ToDouble(oTransactionDetail.MYOBDiscount)
            ElseIf oItemSalesMapping.MyobTableName = Constants.MyobConstants.ServiceSalesTable.TableName Then
                ThisRecord.Column(ExTaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxTotal)
                ThisRecord.Column(IncTaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxTotal)
                ThisRecord.Column(TaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBTax)
            End If
            'Add Fields Higher Up the Heirarchy Here
            Dim oPsa As New PSAAccountingPackageClass(oTransactionDetail)
            ThisRecord.Column("Job").Value = oTransactionDetail.JobNumber

            ' With ProductIDOnly, a non-empty ItemID replaces the item number and Memo becomes the
            ' description. With NonProductID, ItemNumber is kept and only the description follows
            ' the ItemID test. Any other ItemID setting leaves the mapped values in place.
            If ThisRecord.Table.TableName = Constants.MyobConstants.ItemSalesTable.TableName Then
                'Check Whether choose ProductID Only or Non-ProductID
                If Helper.Configuration.ItemID = "ProductIDOnly" Then
                    'Check Whether PO has the Product ID
                    If oTransactionDetail.ItemID <> String.Empty Then
                        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemID
                        ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                    Else
                        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber
                        ThisRecord.Column("Description").Value = oTransactionDetail.Description
                    End If
                ElseIf Helper.Configuration.ItemID = "NonProductID" Then
                    ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber
                    If oTransactionDetail.ItemID <> String.Empty Then
                        ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                    Else
                        ThisRecord.Column("Description").Value = oTransactionDetail.Description
                    End If
                End If

            ElseIf ThisRecord.Table.TableName = Constants.MyobConstants.ServiceSalesTable.TableName Then
                ' For service sales, lines of GL type RP take Memo as the description; all other
                ' lines take Description.
                If oTransactionDetail.GLTypeID = "RP" Then
                    ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                Else
                    ThisRecord.Column("Description").Value = oTransactionDetail.Description
                End If
            End If

            ' Sales amounts are sent as tax-exclusive regardless of the line, and only the tax
            ' code follows the line's Taxable flag.
            ThisRecord.Column("Inclusive").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.No
            If oTransactionDetail.Taxable = True Then
                ThisRecord.Column("TaxCode").Value = _Configuration.MYOBGSTTaxCode
            Else
                ThisRecord.Column("TaxCode").Value = _Configuration.MYOBTaxExemptCode
            End If

            ' Location is written only for item sales and only when the IsUseLocation setting is
            ' on; otherwise the mapped value stays.
            If Helper.Configuration.IsUseLocation AndAlso ThisRecord.Table.TableName = Constants.MyobConstants.ItemSalesTable.TableName Then
                ThisRecord.Column("Location").Value = oTransactionDetail.Location
            End If

            ' With payment terms on and no configured term list, each line gets PaymentIsDue 3,
            ' the transaction's DueDays as balance days, and zero discount days and percentages.
            If Helper.Configuration.IsUsePaymentTerm = True Then
                '' Payment Is Due
                If Helper.Configuration.PaymentTermLists.Count = 0 Then
                    'Default Setting (Due Net days)
                    ThisRecord.Column("PaymentIsDue").Value = 3
                    ThisRecord.Column("BalanceDueDays").Value = Convert.ToInt32(oTransactionDetail.TransactionRow.DueDays)
                    ThisRecord.Column("DiscountDays").Value = 0
                    ThisRecord.Column("PercentDiscount").Value = Convert.ToDouble(0)
                    ThisRecord.Column("PercentMonthlyCharge").Value = Convert.ToDouble(0)
                Else
                    ' Each entry holds a term name in element 0 and a numeric PaymentIsDue code in
                    ' element 1. The first entry whose trimmed name, or that name with the word
                    ' days removed, equals BillingTerms ignoring case wins, so an entry of Net 30
                    ' days matches BillingTerms net 30. The Replace is case-sensitive, so Days is
                    ' not removed. With no match the payment columns keep their mapped values.
                    For Each arry() As String In Helper.Configuration.PaymentTermLists
                        If (vBillingTerms.Equals(arry(0).Trim, StringComparison.CurrentCultureIgnoreCase) Or vBillingTerms.Equals(arry(0).Trim.Replace("days", String.Empty).Trim, StringComparison.CurrentCultureIgnoreCase)) Then

                            ThisRecord.Column("PaymentIsDue").Value = Convert.ToInt32(arry(1))
                            ThisRecord.Column("PercentDiscount").Value = Convert.ToDouble(0)
                            ThisRecord.Column("PercentMonthlyCharge").Value = Convert.ToDouble(0)

                            ' Element 1 must be a non-negative whole number in text, since it is
                            ' parsed by both Convert.ToInt32 and Convert.ToUInt32. COD and Prepaid
                            ' get 0 days; the two day-of-month codes clamp DueDays to 1 through 31
                            ' with DiscountDays 1, so 45 becomes 31 and 0 becomes 1; the two
                            ' number-of-days codes pass DueDays through with DiscountDays 0.
                            Select Case Convert.ToUInt32(arry(1))
                                Case Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.COD, Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.Prepaid
                                    ThisRecord.Column("BalanceDueDays").Value = 0
                                    ThisRecord.Column("DiscountDays").Value = 0
                                Case Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.OnDayOfMonth, Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.DayOfMonthAfterEndOfMnoth
                                    ThisRecord.Column("DiscountDays").Value = 1

                                    If Convert.ToInt32(oTransactionDetail.TransactionRow.DueDays) < 1 Then
                                        ThisRecord.Column("BalanceDueDays").Value = 1
                                    ElseIf Convert.ToInt32(oTransactionDetail.TransactionRow.DueDays) > 31 Then
                                        ThisRecord.Column("BalanceDueDays").Value = 31
                                    Else
                                        ThisRecord.Column("BalanceDueDays").Value = Convert.ToInt32(oTransactionDetail.TransactionRow.DueDays)
                                    End If
                                Case Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.InNumberOfDays, Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.NumberOfDaysAfterEndOfMonth
                                    ThisRecord.Column("DiscountDays").Value = 0
                                    ThisRecord.Column("BalanceDueDays").Value = Convert.ToInt32(oTransactionDetail.TransactionRow.DueDays)
                            End Select
                            Exit For
                        End If
                    Next
                End If
            End If

            ' Both statuses are single-letter settings translated to enum numbers by the helper
            ' functions below; an unrecognised letter gives the enum's zero value.
            ThisRecord.Column("SaleStatus").Value = GetMyobSaleStatus()
            ThisRecord.Column("DeliveryStatus").Value = GetMyobSaleDeliveryStatus()

            ' The setting is compared in upper case, so any casing of UseWithText or
            ' MapAccountNumber matches; any other value keeps the mapped Category.
            Select Case Helper.Configuration.UseCategory.ToUpper
                Case "UseWithText".ToUpper
                    ThisRecord.Column("Category").Value = Helper.Configuration.CategoryText
                Case "MapAccountNumber".ToUpper
                    ThisRecord.Column("Category").Value = oTransactionDetail.TransactionRow.AccountNumber
            End Select

            ' Every sales line of one invoice carries the same Tag, the parent transaction's ID.
            ThisRecord.Tag = oTransactionDetail.TransactionRow.ID

        End If

        Return ThisRecord

    End Function

    ''' <summary>
    ''' Builds one purchase line from an inventory detail with the same structure as
    ''' BuildSalesRecord, adding Received and Billed quantities, purchase date choice, the
    ''' supplier's number and freight amounts from the parent PurchaseTransaction row, which the row
    ''' hierarchy must contain.
    ''' </summary>
    Private Function BuildPurchasesRecord(oTransactionDetail As WebRequests.PSAInventory.PurchaseDetailRow, _
                                oPurchasesMapping As MyobMapping, _
                                firstRecord As MyobRecord) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oPurchasesMapping) Then
            Throw New ArgumentNullException("oPurchasesMapping")
        End If

        Dim ThisRecord As MyobRecord = Nothing
        Dim ThisMappingDatasource As MappingDatasource
        If oPurchasesMapping.MyobTableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
            ThisRecord = BuildMyobRecordFromMapping(oTransactionDetail, oPurchasesMapping, Enums.DatasourceNameEnum.ItemPurchasesFromInventory)
            ThisMappingDatasource = Helper.FindMappingDatasource(Enums.DatasourceNameEnum.ItemPurchasesFromInventory, oPurchasesMapping.MappingDatasourceList, True)
        ElseIf oPurchasesMapping.MyobTableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
            ThisRecord = BuildMyobRecordFromMapping(oTransactionDetail, oPurchasesMapping, Enums.DatasourceNameEnum.ServicePurchasesFromInventory)
            ThisMappingDatasource = Helper.FindMappingDatasource(Enums.DatasourceNameEnum.ServicePurchasesFromInventory, oPurchasesMapping.MappingDatasourceList, True)
        End If
        Dim RowHeirarchyHash As Hashtable = BuildRowHeirarchyHash(oTransactionDetail, ThisMappingDatasource)

        'If the PurchaseTransaction Table Not in the hash, throw invalid operation exception because we don't know how to build a purchases record without it
        Dim TableName As String = "PurchaseTransaction"
        If Not RowHeirarchyHash.ContainsKey(TableName) Then
            Throw New InvalidOperationException(String.Format("Cannot find source with table name '{0}' in oTableStructureHash.", TableName))
        Else
            Dim oParentTransactionRow As DataRow = RowHeirarchyHash(TableName)
            ' Both flags are read as text from the parent row; freight is applied below only when
            ' IsApplyFreight reads true in any casing. TaxFreight is read but the freight tax
            ' choice comes from configuration.
            Dim ApplyFreight As String = oParentTransactionRow("IsApplyFreight").ToString
            Dim TaxFreight As String = oParentTransactionRow("IsFreightTaxable").ToString
            If firstRecord Is Nothing Then
                ThisRecord.IsFirstMultiLineRecord = True
            Else
                ThisRecord.IsFirstMultiLineRecord = False
                ThisRecord.FirstMultiLineRecord = firstRecord
            End If

            'Below for Amount and Tax Amount Update
            Dim sQuantity As String = String.Empty
            Dim sUnitExTaxPrice As String = String.Empty
            Dim sUnitIncTaxPrice As String = String.Empty
            Dim sTotalExTaxPrice As String = String.Empty
            Dim sTotalIncTaxPrice As String = String.Empty
            Dim sAmountTax As String = String.Empty

            'below for Tax Amount Update. Amount Value is controlled by other method.
            Dim ExTaxAmount As String = String.Empty
            Dim IncTaxAmount As String = String.Empty
            Dim TaxAmount As String = String.Empty

            If Helper.Configuration.MYOBCountry = "AUS" Then
                sQuantity = "Quantity"
                sUnitExTaxPrice = "ExTaxPrice"
                sUnitIncTaxPrice = "IncTaxPrice"
                sTotalExTaxPrice = "ExTaxTotal"
                sTotalIncTaxPrice = "IncTaxTotal"
                sAmountTax = "GSTAmount"

                ExTaxAmount = "ExTaxAmount"
                IncTaxAmount = "IncTaxAmount"
                TaxAmount = "GSTAmount"

            ElseIf Helper.Configuration.MYOBCountry = "NZ" Then
                sQuantity = "Quantity"
                sUnitExTaxPrice = "Price"
                sUnitIncTaxPrice = "IncTaxPrice"
                sTotalExTaxPrice = "Total"
                sTotalIncTaxPrice = "IncTaxTotal"
                sAmountTax = "GSTAmount"

                ExTaxAmount = "ExTaxAmount"
                IncTaxAmount = "IncTaxAmount"
                TaxAmount = "GSTAmount"
            End If

            'AMOUNT UPDATES
            If oPurchasesMapping.MyobTableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
                ThisRecord.Column(sQuantity).Value = Convert.ToDouble(oTransactionDetail.MYOBQuantity)
                ThisRecord.Column(sUnitExTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxPrice)
                ThisRecord.Column(sUnitIncTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxPrice)
                ThisRecord.Column(sTotalExTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxTotal)
                ThisRecord.Column(sTotalIncTaxPrice).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxTotal)
                ThisRecord.Column(sAmountTax).Value = Convert.ToDouble(oTransactionDetail.MYOBTax)

                ' When purchases are exported with the BillValue status, Received and Billed both
                ' take the signed MYOBQuantity.
                If Helper.Configuration.ExportPurchasesAS = Constants.PurchaseStatus.BillValue Then
                    ThisRecord.Column("Received").Value = Convert.ToDouble(oTransactionDetail.MYOBQuantity)
                    ThisRecord.Column("Billed").Value = Convert.ToDouble(oTransactionDetail.MYOBQuantity)
                End If

            ElseIf oPurchasesMapping.MyobTableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
                ThisRecord.Column(ExTaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxTotal)
                ThisRecord.Column(IncTaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxTotal)
                ThisRecord.Column(TaxAmount).Value = Convert.ToDouble(oTransactionDetail.MYOBTax)
            End If

            'Add Fields Higher Up the Heirarchy Here
            Dim oPsa As New PSAAccountingPackageClass(oTransactionDetail)
            ThisRecord.Column("Job").Value = oTransactionDetail.JobNumber

            ' Item number and description follow the same ProductIDOnly and NonProductID rules as
            ' sales; any other setting leaves the mapped values.
            If ThisRecord.Table.TableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
                'Check Whether choose ProductID Only or Non-ProductID
                If Helper.Configuration.ItemID = "ProductIDOnly" Then
                    'Check Whether PO has the Product ID
                    If oTransactionDetail.ItemID <> String.Empty Then
                        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemID
                        ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                    Else
                        ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber
                        ThisRecord.Column("Description").Value = oTransactionDetail.Description
                    End If
                ElseIf Helper.Configuration.ItemID = "NonProductID" Then
                    ThisRecord.Column("ItemNumber").Value = oTransactionDetail.ItemNumber
                    If oTransactionDetail.ItemID <> String.Empty Then
                        ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                    Else
                        ThisRecord.Column("Description").Value = oTransactionDetail.Description
                    End If
                End If

            ElseIf ThisRecord.Table.TableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
                If oTransactionDetail.GLTypeID = "RP" Then
                    ThisRecord.Column("Description").Value = oTransactionDetail.Memo
                Else
                    ThisRecord.Column("Description").Value = oTransactionDetail.Description
                End If
            End If

            ' Unlike sales, a taxable purchase line is marked Inclusive Yes and a non-taxable one
            ' No, while the amounts come from the same pre-calculated columns.
            If oTransactionDetail.Taxable = True Then
                ThisRecord.Column("Inclusive").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.Yes
                ThisRecord.Column("TaxCode").Value = _Configuration.MYOBGSTTaxCode
            Else
                ThisRecord.Column("Inclusive").Value = Cyvorix.Framework.MyobDb.Common.MyobBooleanNonZeroEnum.No
                ThisRecord.Column("TaxCode").Value = _Configuration.MYOBTaxExemptCode
            End If

            If Helper.Configuration.IsUseLocation AndAlso ThisRecord.Table.TableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
                ThisRecord.Column("Location").Value = oTransactionDetail.Location
            End If

            ThisRecord.Column("PurchaseStatus").Value = GetMyobPurchaseStatus()
            ThisRecord.Column("DeliveryStatus").Value = GetMyobPurchaseDeliveryStatus()

            Select Case Helper.Configuration.UseCategory.ToUpper
                Case "UseWithText".ToUpper
                    ThisRecord.Column("Category").Value = Helper.Configuration.CategoryText
                Case "MapAccountNumber".ToUpper
                    ThisRecord.Column("Category").Value = oTransactionDetail.PurchaseTransactionRow.APAccountNumber
            End Select

            ' The 1800 date acts as an empty-date marker: with the supinvdate option,
            ' VendorInvoiceDate is used only when it is neither DBNull nor that date, otherwise
            ' PurchaseDate. Any other option keeps the mapped date.
            Dim PurchaseDate As Date = Date.Parse("01/01/1800")  'provide ability to select if InvoiceDate or PackingSlip

            If (Helper.Configuration.PurchaseOrderDateOption = "supinvdate") Then
                If (oTransactionDetail.PurchaseTransactionRow("VendorInvoiceDate") IsNot DBNull.Value) AndAlso (oTransactionDetail.PurchaseTransactionRow.VendorInvoiceDate <> PurchaseDate) Then
                    ThisRecord.Column("PurchaseDate").Value = oTransactionDetail.PurchaseTransactionRow.VendorInvoiceDate
                Else
                    ThisRecord.Column("PurchaseDate").Value = oTransactionDetail.PurchaseTransactionRow.PurchaseDate
                End If
            End If

            'Begin Provide Selection if Supplier's Invoice Number or Packing's Slip Number
            Dim PurchaseSupplierInvoiceNumber As String = String.Empty
            ' Any option value outside the listed cases also leaves the supplier's number empty.
            Select Case Helper.Configuration.PurchaseSupplierInvoiceNumberOption
                Case "Nothing", String.Empty
                    PurchaseSupplierInvoiceNumber = String.Empty
                Case "Vendor"
                    PurchaseSupplierInvoiceNumber = oTransactionDetail.PurchaseTransactionRow.VendorInvoiceNumber.Trim
                Case "PackSlip"
                    PurchaseSupplierInvoiceNumber = oTransactionDetail.PurchaseTransactionRow.PackingSlip.Trim
            End Select

            ' The supplier's number is cut to at most 20 characters, so a 23-character vendor
            ' invoice number keeps its first 20; shorter values pass unchanged.
            PurchaseSupplierInvoiceNumber = PurchaseSupplierInvoiceNumber.Substring(0, If(PurchaseSupplierInvoiceNumber.Length >= 20, 20, PurchaseSupplierInvoiceNumber.Length))
            ThisRecord.Column("SuppliersNumber").Value = PurchaseSupplierInvoiceNumber
            'End Provide Selection if Supplier's Invoice Number or Packing's Slip Number

            'Add Tag To Purchases Only
            ThisRecord.Tag = oTransactionDetail.PurchaseTransactionRow.ID

            Dim fsFreightAmountExTax As Double
            Dim fsFreightAmountIncTax As Double
            Dim fsFreightTaxAmount As Double
            Dim fsFreightTaxCode As String
            Dim fsFreightTaxRate As Decimal

            ' Freight from the parent transaction is written onto every purchase line of a
            ' transaction whose IsApplyFreight is true, not only the first. The tax code and rate
            ' come from IsTaxableProcurementFreight.
            If ApplyFreight.ToLower = "true" Then
                If _Configuration.IsTaxableProcurementFreight = True Then
                    fsFreightTaxCode = _Configuration.MYOBGSTTaxCode
                    fsFreightTaxRate = Convert.ToDecimal(_Configuration.GSTTaxRate)
                Else
                    fsFreightTaxCode = _Configuration.MYOBTaxExemptCode
                    fsFreightTaxRate = 0D
                End If

                ' When purchases are tax-inclusive the freight amount is treated as inc-tax and
                ' divided down, otherwise it is ex-tax and multiplied up; Math.Round here uses the
                ' default banker's rounding. At a rate of 0.1, a FreightAmount of 11 inclusive
                ' gives 10 ex-tax and 1 tax, and 10 exclusive gives 11 inc-tax and 1 tax.
                If _Configuration.IsTaxIncludedPurchase = True Then
                    fsFreightAmountIncTax = CDbl(oParentTransactionRow("FreightAmount"))
                    fsFreightAmountExTax = Math.Round(fsFreightAmountIncTax / CDec(1 + fsFreightTaxRate), 2)
                Else
                    fsFreightAmountExTax = CDbl(oParentTransactionRow("FreightAmount"))
                    fsFreightAmountIncTax = Math.Round(fsFreightAmountExTax * CDec(1 + fsFreightTaxRate), 2)
                End If

                fsFreightTaxAmount = fsFreightAmountIncTax - fsFreightAmountExTax

                ' AUS writes ex-tax, inc-tax and GST freight columns. NZ item purchases write the
                ' inc-tax value into FreightAmount with no ex-tax column, while NZ service
                ' purchases use the AUS column set.
                If Helper.Configuration.MYOBCountry = "AUS" Then
                    ThisRecord.Column("FreightTaxCode").Value = fsFreightTaxCode
                    ThisRecord.Column("FreightExTaxAmount").Value = fsFreightAmountExTax
                    ThisRecord.Column("FreightIncTaxAmount").Value = fsFreightAmountIncTax
                    ThisRecord.Column("FreightGSTAmount").Value = fsFreightTaxAmount
                ElseIf Helper.Configuration.MYOBCountry = "NZ" Then
                    If ThisRecord.Table.TableName = Constants.MyobConstants.ItemPurchasesTable.TableName Then
                        ThisRecord.Column("FreightTaxCode").Value = fsFreightTaxCode
                        ThisRecord.Column("FreightAmount").Value = fsFreightAmountIncTax
                        ThisRecord.Column("FreightGSTAmount").Value = fsFreightTaxAmount
                    ElseIf ThisRecord.Table.TableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
                        ThisRecord.Column("FreightTaxCode").Value = fsFreightTaxCode
                        ThisRecord.Column("FreightExTaxAmount").Value = fsFreightAmountExTax
                        ThisRecord.Column("FreightIncTaxAmount").Value = fsFreightAmountIncTax
                        ThisRecord.Column("FreightGSTAmount").Value = fsFreightTaxAmount
                    End If
                End If
            End If

        End If

        Return ThisRecord

    End Function

    ''' <summary>
    ''' Builds one service purchase line from an expense detail. Amounts come from
    ''' PreCalculateExpenseAmounts, and the payment fields are fixed: no discount, nothing paid, and
    ''' payment due in a number of days with zero balance and discount days.
    ''' </summary>
    Private Function BuildExpensesRecord(oTransactionDetail As WebRequests.PSAExpense.ExpenseDetailRow, _
                                oPurchaseMapping As MyobMapping, _
                                firstRecord As MyobRecord) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oTransactionDetail) Then
            Throw New ArgumentNullException("oTransactionDetail")
        End If
        If IsNothing(oPurchaseMapping) Then
            Throw New ArgumentNullException("oPurchaseMapping")
        End If

        Dim ThisRecord As MyobRecord = Nothing
        If oPurchaseMapping.MyobTableName = Constants.MyobConstants.ServicePurchaseTable.TableName Then
            ThisRecord = BuildMyobRecordFromMapping(oTransactionDetail, oPurchaseMapping, Enums.DatasourceNameEnum.ServicePurchasesFromExpenses)
        End If
        If firstRecord Is Nothing Then
            ThisRecord.IsFirstMultiLineRecord = True
        Else
            ThisRecord.IsFirstMultiLineRecord = False
            ThisRecord.FirstMultiLineRecord = firstRecord
        End If

        'AMOUNT UPDATES
        ThisRecord.Column("ExTaxAmount").Value = Convert.ToDouble(oTransactionDetail.MYOBExTaxTotal)
        ThisRecord.Column("IncTaxAmount").Value = Convert.ToDouble(oTransactionDetail.MYOBIncTaxTotal)
        ThisRecord.Column("GSTAmount").Value = Convert.ToDouble(oTransactionDetail.MYOBTax)

        ' The non-GST import amount is zeroed only for AUS files.
        If (Helper.Configuration.MYOBCountry = "AUS") Then
            ThisRecord.Column("NonGSTImportAmount").Value = CDbl(0)
        End If

        'Added below fields because MYOB writeback from PSA fails on load in AU version
        ThisRecord.Column("PercentDiscount").Value = CDbl(0)
        ThisRecord.Column("AmountPaid").Value = CDbl(0)
        ThisRecord.Column("PaymentIsDue").Value = Cyvorix.Framework.MyobDb.Common.MyobPaymentIsDue.InNumberOfDays
        ThisRecord.Column("DiscountDays").Value = 0
        ThisRecord.Column("BalanceDueDays").Value = 0

        'Add Fields Higher Up the Heirarchy Here
        Dim oPsa As New PSAAccountingPackageClass(oTransactionDetail)
        ThisRecord.Column("Job").Value = oTransactionDetail.JobNumber
        ThisRecord.Column("Description").Value = oTransactionDetail.Description

        ThisRecord.Column("PurchaseStatus").Value = GetMyobExpenseStatus()
        ThisRecord.Column("DeliveryStatus").Value = GetMyobExpenseDeliveryStatus()

        Select Case Helper.Configuration.UseCategory.ToUpper
            Case "UseWithText".ToUpper
                ThisRecord.Column("Category").Value = Helper.Configuration.CategoryText
            Case "MapAccountNumber".ToUpper
                ThisRecord.Column("Category").Value = oTransactionDetail.ExpenseTransactionRow.APAccountNumber
        End Select

        'Add Tag To Purchases Only
        ThisRecord.Tag = oTransactionDetail.ExpenseTransactionRow.ID


        Return ThisRecord

    End Function

    Private Function GetMyobSaleStatus() As Cyvorix.Framework.MyobDb.Common.MyobSaleStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobSaleStatus = New Cyvorix.Framework.MyobDb.Common.MyobSaleStatus

        Select Case Helper.Configuration.ExportSalesAS
            Case "Q"
                Status = 1
            Case "O"
                Status = 2
            Case "I"
                Status = 3
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Translates ExportServicePurchaseExpensesAs letters Q, O and B into 1, 2 and 3; any other
    ''' letter returns the enum's zero value.
    ''' </summary>
    Private Function GetMyobExpenseStatus() As Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus = New Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus
        Select Case Helper.Configuration.ExportServicePurchaseExpensesAs
            Case "Q"
                Status = 1
            Case "O"
                Status = 2
            Case "B"
                Status = 3
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Same letter mapping for ExportPurchasesAS; any other letter returns the enum's zero value.
    ''' </summary>
    Private Function GetMyobPurchaseStatus() As Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus = New Cyvorix.Framework.MyobDb.Common.MyobPurchaseStatus
        Select Case Helper.Configuration.ExportPurchasesAS
            Case "Q"
                Status = 1
            Case "O"
                Status = 2
            Case "B"
                Status = 3
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Translates InvoiceDeliveryStatus letters P, E, B and A into 1 to 4; any other letter returns
    ''' the enum's zero value.
    ''' </summary>
    Private Function GetMyobSaleDeliveryStatus() As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus = New Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Select Case Helper.Configuration.InvoiceDeliveryStatus
            Case "P"
                Status = 1
            Case "E"
                Status = 2
            Case "B"
                Status = 3
            Case "A"
                Status = 4
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Same delivery letter mapping for ExpenseServicePurchaseDeliveryStatus.
    ''' </summary>
    Private Function GetMyobExpenseDeliveryStatus() As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus = New Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Select Case Helper.Configuration.ExpenseServicePurchaseDeliveryStatus
            Case "P"
                Status = 1
            Case "E"
                Status = 2
            Case "B"
                Status = 3
            Case "A"
                Status = 4
        End Select

        Return Status

    End Function

    ''' <summary>
    ''' Same delivery letter mapping for PurchaseDeliveryStatus.
    ''' </summary>
    Private Function GetMyobPurchaseDeliveryStatus() As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Dim Status As Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus = New Cyvorix.Framework.MyobDb.Common.MyobDeliveryStatus
        Select Case Helper.Configuration.PurchaseDeliveryStatus
            Case "P"
                Status = 1
            Case "E"
                Status = 2
            Case "B"
                Status = 3
            Case "A"
                Status = 4
        End Select

        Return Status

    End Function


    ''' <summary>
    ''' Creates an empty record for the mapping's MYOB table, then fills it from the datasource
    ''' selected by oDatasourceNameEnum. For each field mapping the raw value is fetched from the
    ''' right row of the source hierarchy, truncated and converted to the MYOB column's type by
    ''' FormatMappingValue, and stored. An unknown table name makes ConvertStringToMyobTableEnum
    ''' throw.
    ''' </summary>
    Private Function BuildMyobRecordFromMapping(oDatarow As DataRow, _
            oMapping As MyobMapping, _
            oDatasourceNameEnum As Enums.DatasourceNameEnum) As Cyvorix.Framework.MyobDb.WriteModel.MyobRecord
        If IsNothing(oDatarow) Then
            Throw New ArgumentNullException("oDatarow")
        End If
        If IsNothing(oMapping) Then
            Throw New ArgumentNullException("oMapping")
        End If

        Dim MyobTableEnum As Cyvorix.Framework.MyobDb.Common.MyobTableEnum = ConvertStringToMyobTableEnum(oMapping.MyobTableName)
        Dim ThisMyobTable As MyobTable = New MyobTable(Constants.MyobConstants.MyobSchema, MyobTableEnum)
        Dim ThisMappingDatasource As MappingDatasource = Helper.FindMappingDatasource(oDatasourceNameEnum, oMapping.MappingDatasourceList, True)
        ' NewRow gives a record shaped by the schema for that table; only the columns named by the
        ' field mappings are filled here, and the callers set the rest.
        Dim ThisMyobRecord As MyobRecord = ThisMyobTable.NewRow
        Dim TableStructureHash As Hashtable = BuildRowHeirarchyHash(oDatarow, ThisMappingDatasource)

        For Each oFieldMapping As FieldMapping In ThisMappingDatasource.FieldMappingList
            'Get the value of the data to enter into MYOB 
            Dim oMappingValue As Object = RetrieveMappingValue(oDatarow, oFieldMapping, TableStructureHash)
            'Take the raw mapping value and confirm the data types match
            oMappingValue = FormatMappingValue(oMappingValue, ThisMyobRecord.Table.Fields(oFieldMapping.MyobFieldName), oFieldMapping)
            'MyData Validation is done at this point (We have the correct value to set and the correct data type to set it as)
            ThisMyobRecord.Column(oFieldMapping.MyobFieldName).Value = oMappingValue
        Next

        Return ThisMyobRecord

    End Function

    ''' <summary>
    ''' Looks up the source row by the mapping's PSATableName in the hierarchy hash and returns that
    ''' row's PSAFieldName column as it stands, DBNull included. A mapping naming a table the
    ''' relation walk did not reach throws InvalidOperationException.
    ''' </summary>
    Private Function RetrieveMappingValue(oDataRow As DataRow, _
                        oFieldMapping As FieldMapping, _
                        oTableStructureHash As Hashtable) As Object
        If IsNothing(oDataRow) Then
            Throw New ArgumentNullException("oDatarow")
        End If
        If IsNothing(oFieldMapping) Then
            Throw New ArgumentNullException("oFieldMapping")
        End If
        If IsNothing(oTableStructureHash) Then
            Throw New ArgumentNullException("oTableStructureHash")
        End If

        Dim returnValue As Object = Nothing

        If Not oTableStructureHash.ContainsKey(oFieldMapping.PSATableName) Then
            Throw New InvalidOperationException(String.Format("Cannot find source with table name '{0}' in oTableStructureHash.", oFieldMapping.PSATableName))
        Else
            Dim MappingSource As DataRow = oTableStructureHash(oFieldMapping.PSATableName)
            returnValue = MappingSource(oFieldMapping.PSAFieldName)
        End If

        Return returnValue

    End Function

    ''' <summary>
    ''' Shapes a raw source value for its MYOB column in three steps: optional truncation of
    ''' strings, account-code conversion, then a type change to the column's type.
    ''' </summary>
    Private Function FormatMappingValue(oValue As Object, _
                          oMyobColumn As Cyvorix.Framework.MyobDb.WriteModel.MyobFieldInfo, _
                        oFieldMapping As FieldMapping) As Object
        Dim ReturnValue As Object = Nothing

        If oValue.GetType Is GetType(String) Then
            Dim sValue As String = Convert.ToString(oValue)
            ' An over-long string is cut only when the mapping allows truncation, keeping the
            ' leading characters: with a column length of 30, a 35-character value loses its last
            ' 5. Without IsTruncate it passes through at full length.
            If sValue.Length > oMyobColumn.Length Then
                If oFieldMapping.IsTruncate Then
                    'Amount Of Character that will be removed
                    Dim iRemove As Integer = oValue.ToString.Length - oMyobColumn.Length
                    oValue = oValue.ToString.Remove(oMyobColumn.Length, iRemove)
                End If
            End If
        End If

        ' Account-number fields become integers; a blank value, or one that AccountCodeToInteger
        ' rejects with MyobValidationException, becomes 0, which the item card builders read as no
        ' account.
        If oFieldMapping.IsMyobAccountNumber AndAlso oValue.ToString <> String.Empty Then
            Try
                oValue = MyobConnectionBase.AccountCodeToInteger(oValue.ToString)
            Catch ex As MyobValidationException
                oValue = 0
            End Try
        ElseIf oFieldMapping.IsMyobAccountNumber AndAlso oValue.ToString = String.Empty Then
            oValue = 0
        End If

        ' Values whose type differs from the column type go through Convert.ChangeType; account
        ' numbers skip this step and keep their integer form.
        If oValue.GetType IsNot oMyobColumn.Type AndAlso Not oFieldMapping.IsMyobAccountNumber Then
            ReturnValue = Convert.ChangeType(oValue, oMyobColumn.Type)
        Else
            ReturnValue = oValue
        End If



        Return ReturnValue
    End Function

    ''' <summary>
    ''' Returns a hash from source table name to row, holding the given row and each ancestor
    ''' reachable through the datasource's relation list.
    ''' </summary>
    Private Function BuildRowHeirarchyHash(oLowestLevelRow As DataRow, oMappingDatasource As MappingDatasource) As Hashtable
        Dim ReturnHash As New Hashtable
        FillHierarchyHash(oLowestLevelRow, oMappingDatasource.PSARelationList, ReturnHash)
        Return ReturnHash
    End Function

    ''' <summary>
    ''' Recursive walk from a row up through its parent rows, using only the relations whose child
    ''' is the current table.
    ''' </summary>
    Private Sub FillHierarchyHash(oChildRow As DataRow, oRelationList As PSARelationList, ByRef oHashToAddTo As Hashtable)
        If IsNothing(oChildRow) Then
            Throw New ArgumentNullException("oChildRow")
        End If
        If IsNothing(oRelationList) Then
            Throw New ArgumentNullException("oRelationList")
        End If
        If IsNothing(oHashToAddTo) Then
            Throw New ArgumentNullException("oHashToAddTo")
        End If

        ' Hashtable.Add throws ArgumentException on a repeated key, so the relation list must
        ' reach each table by a single path. A relation whose parent row is missing makes
        ' GetParentRow return Nothing, which the null check at the top of the next call rejects
        ' with ArgumentNullException.
        oHashToAddTo.Add(oChildRow.Table.TableName, oChildRow)
        Dim ParentRelationsForChild As List(Of PSARelation) = oRelationList.GetRelationsWithChild(oChildRow.Table.TableName)

        For Each thisRelation As PSARelation In ParentRelationsForChild
            Dim ParentRowForThisRelation As DataRow = oChildRow.GetParentRow(thisRelation.RelationName)
            FillHierarchyHash(ParentRowForThisRelation, oRelationList, oHashToAddTo)
        Next
    End Sub

    ''' <summary>
    ''' Maps a configured MYOB table name to the library's table enum for the seven tables this
    ''' export writes; any other name throws ArgumentException.
    ''' </summary>
    Private Function ConvertStringToMyobTableEnum(oString As String) As Cyvorix.Framework.MyobDb.Common.MyobTableEnum
        Dim oReturnValue As Cyvorix.Framework.MyobDb.Common.MyobTableEnum
        Select Case oString
            Case Constants.MyobConstants.ItemSalesTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ItemSales
            Case Constants.MyobConstants.ServiceSalesTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ServiceSales
            Case Constants.MyobConstants.ItemsTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.Items
            Case Constants.MyobConstants.CustomerCardsTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.CustomerCards
            Case Constants.MyobConstants.SupplierCardsTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.SupplierCards
            Case Constants.MyobConstants.ItemPurchasesTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ItemPurchases
            Case Constants.MyobConstants.ServicePurchaseTable.TableName
                oReturnValue = Cyvorix.Framework.MyobDb.Common.MyobTableEnum.ServicePurchases
            Case Else
                Throw New ArgumentException(String.Format("Cannot convert string '{0}' to type MyobTableEnum.", oString))
        End Select
        Return oReturnValue
    End Function

End Class
