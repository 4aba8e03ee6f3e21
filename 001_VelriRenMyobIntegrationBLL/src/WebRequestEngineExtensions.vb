Imports System.Runtime.CompilerServices
Imports Cyvorix.Framework.MyobDb.Connection
Imports VelriRen.MyobLiveIntegration.CW

''' <summary>
''' Program 1's GetCreateBatch: the batch is fetched from the PSA as the Live program fetches it,
''' then every document is validated against the company file open on the ODBC connection, the way
''' the Live program's MainHandler.ValidateDataAgainstMYOB validates against MYOB.
''' </summary>
Public Module WebRequestEngineExtensions

    ''' <summary>
    ''' The excluded invoice and expense record id lists are sent empty, as the fetch always sends
    ''' them. The token and settings are the ones the engine already signed in with. The card and
    ''' item switches are the engine's, as the main window sets them from the configuration. Each
    ''' row gets IsValid and ErrorMessage.
    ''' </summary>
    <Extension()>
    Public Function GetCreateBatch(oEngine As WebRequestEngine, oThruDate As Date, oGLInterfaceID As String, oGLBatchID As String,
                                   oExportInvoices As Boolean, oExportExpenses As Boolean, oExportInventory As Boolean, oOwnerLevel As String,
                                   oExcludedInvoiceRecIDs As List(Of String), oExcludedExpenseRecIDs As List(Of String),
                                   oConn As MyobFileConnection, oClientToken As ClientToken, oWebRequestSettings As WebRequestSettings,
                                   InvoiceExportOptions As WebRequests.Enums.InvoiceExportOptions,
                                   ExpenseExportOptions As WebRequests.Enums.ExpenseExportOptions,
                                   PurchaseExportOptions As WebRequests.Enums.PurchaseExportOptions) As Batch

        Dim oBatch As Batch = oEngine.GetCreateBatch(oThruDate, oGLInterfaceID, oGLBatchID, oExportInvoices, oExportExpenses, oExportInventory, oOwnerLevel).Batch
        Dim repository As New MyobFileRepository(oConn)

        Try
            Dim invoiceValidator As New PSAInvoiceValidator
            For Each oTransaction As PSAInvoice.TransactionRow In oBatch.InvoiceDataset.Transaction
                Dim details As String = String.Empty
                For Each oDetail As PSAInvoice.TransactionDetailRow In oTransaction.GetChildRows("Transaction_TransactionDetail")
                    invoiceValidator.TransactionDetailValidation(oDetail, repository, InvoiceExportOptions, oEngine.IsAddMYOBItemCards, oEngine.IsUseLocation, New List(Of String))
                    If Not oDetail.IsValid Then details &= oDetail.ErrorMessage
                Next
                invoiceValidator.TransactionValidation(oTransaction, repository, oEngine.IsAddMYOBCustomerCards)
                JoinErrors(oTransaction, details)
            Next
            For Each oCustomer As PSAInvoice.CustomerRow In oBatch.InvoiceDataset.Customer
                invoiceValidator.CustomerValidation(oCustomer, repository, oEngine.IsAddMYOBCustomerCards)
            Next

            Dim expenseValidator As New PSAExpenseValidator
            For Each oTransaction As PSAExpense.ExpenseTransactionRow In oBatch.ExpenseDataset.ExpenseTransaction
                Dim details As String = String.Empty
                For Each oDetail As PSAExpense.ExpenseDetailRow In oTransaction.GetChildRows("ExpenseTransaction_ExpenseDetail")
                    expenseValidator.TransactionDetailValidation(oDetail, repository)
                    If Not oDetail.IsValid Then details &= oDetail.ErrorMessage
                Next
                expenseValidator.TransactionValidation(oTransaction, repository, oEngine.IsAddMYOBSupplierCards)
                JoinErrors(oTransaction, details)
            Next
            For Each oVendor As PSAExpense.VendorRow In oBatch.ExpenseDataset.Vendor
                expenseValidator.VendorValidation(oVendor, repository, oEngine.SupplierCardPrefix, oEngine.IsAddMYOBSupplierCards)
            Next

            Dim inventoryValidator As New PSAInventoryValidator
            For Each oTransaction As PSAInventory.PurchaseTransactionRow In oBatch.InventoryDataset.PurchaseTransaction
                Dim details As String = String.Empty
                Dim lines As DataRow() = oTransaction.GetChildRows("PurchaseTransaction_PurchaseDetail")
                For Each oDetail As PSAInventory.PurchaseDetailRow In lines
                    ' "PF" lines are not validated; an order whose only line is one skips the supplier check.
                    If oDetail.GLTypeID <> "PF" Then
                        inventoryValidator.TransactionDetailValidation(oDetail, repository, PurchaseExportOptions, oEngine.IsAddMYOBItemCards)
                        If Not oDetail.IsValid Then details &= oDetail.ErrorMessage
                    End If
                Next
                If lines.Length > 1 OrElse (lines.Length = 1 AndAlso CType(lines(0), PSAInventory.PurchaseDetailRow).GLTypeID <> "PF") Then
                    inventoryValidator.TransactionValidation(oTransaction, repository, oEngine.IsAddMYOBSupplierCards)
                End If
                JoinErrors(oTransaction, details)
            Next
            For Each oVendor As PSAInventory.VendorRow In oBatch.InventoryDataset.Vendor
                inventoryValidator.VendorValidation(oVendor, repository, oEngine.SupplierCardPrefix, oEngine.IsAddMYOBSupplierCards)
            Next
        Catch ex As Exception
            Throw New ApplicationException(String.Format("A error has occured while gathering MYOB validation data: {0}", ex.Message), ex)
        End Try

        Return oBatch
    End Function

    ''' <summary>A document is invalid when it or any of its lines is; its message is its own errors, then the lines'.</summary>
    Private Sub JoinErrors(oTransaction As DataRow, details As String)
        Dim own As String = If(CBool(oTransaction("IsValid")), String.Empty, CStr(oTransaction("ErrorMessage")))
        If own.Length > 0 OrElse details.Length > 0 Then
            oTransaction("ErrorMessage") = own & details
            oTransaction("IsValid") = False
        End If
    End Sub

End Module
