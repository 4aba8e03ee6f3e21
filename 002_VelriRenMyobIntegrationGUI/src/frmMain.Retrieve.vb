' Loads transaction data for the main form on two background workers and gets the grids ready for
' export. The first worker copies import settings into a web request engine, opens the company
' file connection, builds a batch for the ticked sections up to the chosen date, and returns
' either a result object or the exception it caught. Its completion handler binds each section's
' grid, and binds an empty dataset where a section was not fetched. The second worker checks the
' licence against the company file's serial number, then reads invoices for a date range into the
' payments grid. The remaining helpers set detail-column visibility from the export options and
' collect the rows marked as excluded or locked.
Imports System.IO
Imports System.Runtime.InteropServices
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinProgressBar
Imports Infragistics.Win.UltraWinTabControl
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.MyobDb
Imports Cyvorix.Framework.MyobDb.Adapter
Imports Cyvorix.Framework.MyobDb.Common
Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.ProgressProxy
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.WebRequests
Imports log4net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Members "

#End Region

#Region " Controls "
#End Region


#Region " Async Task "
#Region "Async CW"
    ''' <summary>
    ''' Runs on the worker thread. Exceptions inside the inner Try come back through e.Result rather
    ''' than being thrown, so the completion handler sees them as an ordinary result. Anything that
    ''' fails before that Try, such as loading configuration or getting the client token, reaches
    ''' the completion handler as e.Error instead.
    ''' </summary>
    Private Sub bgwRetrieveDataFromCW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRetrieveDataFromCW.DoWork
        Dim isConnectionOpened As Boolean
        Dim WebSetting As WebRequestSettings
        WebSetting = Helper.GetWebRequestSettingsFromConfiguration()
        Dim currentWebRequestEngine As WebRequestEngine = New WebRequestEngine(WebSetting)
        ' Every engine option below is copied one-for-one from this configuration object. A new
        ' option must be set here, before GetCreateBatch is called, or the engine will not see it.
        Dim importConfiguration As Configuration = Helper.LoadConfiguration("")
        currentWebRequestEngine.IsAddMYOBCustomerCards = importConfiguration.IsAddMYOBCustomerCards
        currentWebRequestEngine.IsAddMYOBSupplierCards = importConfiguration.IsAddMYOBSupplierCards
        currentWebRequestEngine.IsAddMYOBItemCards = importConfiguration.IsAddMYOBItemCard
        currentWebRequestEngine.JobNumberFormat = importConfiguration.JobNumberFormat
        currentWebRequestEngine.ProjectNameDelimiter = importConfiguration.ProjectNameDelimiter
        currentWebRequestEngine.ItemID = importConfiguration.ItemID
        currentWebRequestEngine.IsTaxIncluded = importConfiguration.IsTaxIncluded
        currentWebRequestEngine.IsTaxIncludedPurchase = importConfiguration.IsTaxIncludedPurchase
        currentWebRequestEngine.GSTTaxRate = importConfiguration.GSTTaxRate
        currentWebRequestEngine.IsUseLocation = importConfiguration.IsUseLocation
        currentWebRequestEngine.SaleLocationID = importConfiguration.SaleLocationID
        currentWebRequestEngine.PurchaseLocationID = importConfiguration.PurchaseLocationID
        currentWebRequestEngine.SupplierCardPrefix = importConfiguration.SupplierCardPrefix
        currentWebRequestEngine.IsTruncateCardId = importConfiguration.IsTruncateCardId
        currentWebRequestEngine.IsTruncateInvoiceNumber = importConfiguration.TruncateInvoiceNumber
        currentWebRequestEngine.IsCreditsFromCW = importConfiguration.CreditsFromCW
        currentWebRequestEngine.IsTruncatePurchaseNumber = importConfiguration.TruncatePurchaseNumber
        currentWebRequestEngine.IsTruncateDocumentLineDescription = importConfiguration.TruncateItemDescription
        currentWebRequestEngine.IsUsePaymentTerm = importConfiguration.IsUsePaymentTerm
        currentWebRequestEngine.InvoiceSummaryOnly = importConfiguration.InvoiceSummaryOnly

        ' In log mode the engine is given the path of an XML file through LoadFromPath. The path
        ' is kept in _LogPath, so the user is prompted only while it is still empty. A cancelled
        ' prompt returns an empty string, which is passed on unchanged.
        If _FormMode = MainFormModeEnum.Log Then
            If String.IsNullOrEmpty(_LogPath) Then
                _LogPath = InputBox("Enter the path to the XML file", "Log file")
            End If

            currentWebRequestEngine.LoadFromPath = _LogPath
        End If

        ' Payment term mappings are supplied only when invoices are being fetched and the
        ' payment-term setting is on. Otherwise the list is set to Nothing, so no mapping from
        ' configuration is applied.
        If chkIncludeInvoices.Checked AndAlso importConfiguration.IsUsePaymentTerm Then
            currentWebRequestEngine.PaymentTermMappingLists = importConfiguration.PaymentTermLists
        Else
            currentWebRequestEngine.PaymentTermMappingLists = Nothing
        End If

        ' Two log4net loggers are taken by separate names: one for progress messages and one for
        ' the XML data the engine writes. Each can then be routed on its own in the logging
        ' configuration.
        currentWebRequestEngine.LoggerCore = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        currentWebRequestEngine.LoggerWriteXMLData = LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")
        currentWebRequestEngine.LoggerCore.Info("Retrieve Data starts.")
        'get client token
        Dim _clientToken As ClientToken = currentWebRequestEngine.GetClientToken(WebSetting)
        Dim connectionProperties As MyobFileConnectionProperties = Helper.GetMyobConnectionPropertiesFromConfiguration(importConfiguration)
        ' The Using block disposes the connection on every path. The Finally below only decides
        ' whether to close it before that happens.
        Using fileConnection As New MyobFileConnection(connectionProperties)
            Try
                Try
                    ' Records whether the connection was already open, so the Finally closes only
                    ' a connection that this method opened.
                    isConnectionOpened = (fileConnection.State = ConnectionState.Open)

                    If Not isConnectionOpened Then
                        fileConnection.Open()
                    End If

                    currentWebRequestEngine.LoggerCore.Info("GetCreateBatch starts.")

                    ' Time-based batch id, unique only to the second. "HH" is the 24-hour clock,
                    ' so 14:05:09 gives the date followed by 140509. The value goes into the
                    ' shared parameter class, so later requests in the process see it too.
                    VelriRenWebRequestParameter.GLBatchID = DateTime.Now.ToString(VelriRenWebRequestParameter.GLBatchFormat)
                    ' Builds the batch for the ticked sections, taking transactions up to the thru
                    ' date. The three export-option combo values are cast straight to the engine's
                    ' enums, so the combo item values must match those enum values. The batch is
                    ' stored in the form field _CurrentBatch, so it outlives this worker.
                    _CurrentBatch = currentWebRequestEngine.GetCreateBatch(
                        dteThruDate.DateTime, VelriRenWebRequestParameter.GLInterfactID, VelriRenWebRequestParameter.GLBatchID,
                        chkIncludeInvoices.Checked, chkIncludeExpenses.Checked, chkIncludeInventory.Checked,
                        "", Nothing, Nothing, fileConnection, _clientToken, WebSetting,
                        CType(cboInvoiceExportOptions.Value, WebRequests.Enums.InvoiceExportOptions),
                        CType(cboExpenseExportOptions.Value, WebRequests.Enums.ExpenseExportOptions),
                        CType(cboPurchaseExportOptions.Value, WebRequests.Enums.PurchaseExportOptions))
                    currentWebRequestEngine.LoggerCore.Info("GetCreateBatch Finish.")

                    ' Only sections whose checkbox is ticked get a dataset. The others stay
                    ' Nothing, and the completion handler replaces the matching grid with an empty
                    ' one.
                    Dim result = New RetrieveDataResult
                    If chkIncludeInvoices.Checked Then
                        result.InvoiceDataSet = _CurrentBatch.InvoiceDataset
                    End If

                    If chkIncludeExpenses.Checked Then
                        result.ExpenseDataSet = _CurrentBatch.ExpenseDataset
                    End If

                    If chkIncludeInventory.Checked Then
                        result.InventoryDataSet = _CurrentBatch.InventoryDataset
                    End If

                    e.Result = result
                Catch ex As Exception
                    ' Returning the exception as the result keeps e.Error empty. The completion
                    ' handler tells failure from success by checking the result's type.
                    e.Result = ex
                End Try
            Finally
                ' Closes the connection only if this method opened it and it is still open. A
                ' connection that was open beforehand is left open.
                If Not isConnectionOpened AndAlso Not IsNothing(fileConnection) AndAlso fileConnection.State = ConnectionState.Open Then
                    fileConnection.Close()
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. Each grid is bound in turn between suspend and resume calls, and the
    ''' column layout is reapplied after each one. After both the error branch and the success
    ''' branch, the progress bar, cursor and retrieve controls are reset.
    ''' </summary>
    Private Sub bgwRetrieveDataFromCW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRetrieveDataFromCW.RunWorkerCompleted
        ' An exception raised outside the worker's own Try arrives here as e.Error, and the
        ' controls are re-enabled early for that case.
        If Not IsNothing(e.Error) Then
            UseWaitCursor = False
            EnableRetrieveDataControls(True)
        End If

        Dim logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' An exception result is shown to the user and logged. No grid is rebound in this branch,
        ' so every grid keeps its previous data.
        If TypeOf e.Result Is Exception Then
            Dim ex As Exception = DirectCast(e.Result, Exception)
            MessageBox.Show(String.Format("Error retrieving data from VelriRen. See details below.{0}{0}{1}", _
                                          Environment.NewLine, ex.Message), "Error", _
                      MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            logger.InfoFormat("Retrieve Data finished with an error: {0}", ex.Message)
        ElseIf e.Result.GetType Is GetType(RetrieveDataResult) Then
            Dim result As RetrieveDataResult = DirectCast(e.Result, RetrieveDataResult)

            Try
                ' Row synchronisation and painting are suspended while the data source is swapped.
                ' The Finally resumes them even if binding or the layout change throws.
                grdInvoices.SuspendRowSynchronization()
                grdInvoices.BeginUpdate()
                'Bind data to Invoice grid
                If Not IsNothing(e.Result) Then
                    If Not result.InvoiceDataSet Is Nothing Then
                        ' Binding the Transaction table lets the grid show its child rows in the
                        ' Transaction_TransactionDetail band that ChangeTransactionDetailLayout
                        ' edits.
                        grdInvoices.DataSource = result.InvoiceDataSet.Transaction
                        ' Fresh data clears this flag. The expense and inventory blocks below
                        ' clear their own flags in the same way.
                        _IsCalledFromInvoiceExportAs = False
                    Else
                        ' When invoices were not fetched, a new empty dataset replaces the old
                        ' source, so rows from an earlier retrieval are no longer shown.
                        Dim invoiceDs As PSAInvoice = New PSAInvoice()
                        grdInvoices.DataSource = invoiceDs
                    End If
                End If

                ' This is called once per grid block, but each call sets the columns of every grid
                ' that currently has rows.
                ChangeTransactionDetailLayout()
            Finally
                grdInvoices.ResumeRowSynchronization()
                grdInvoices.EndUpdate()
            End Try

            Try
                grdExpenses.SuspendRowSynchronization()
                grdExpenses.BeginUpdate()
                'Bind data to Expense grid
                If Not IsNothing(e.Result) Then
                    If Not result.ExpenseDataSet Is Nothing Then
                        grdExpenses.DataSource = result.ExpenseDataSet.ExpenseTransaction
                        _IsCalledFromExpenseExportAs = False
                    Else
                        ' Unlike the invoice branch, the empty case here binds the
                        ' ExpenseTransaction table rather than the whole dataset.
                        Dim expense As PSAExpense = New PSAExpense
                        grdExpenses.DataSource = expense.ExpenseTransaction
                    End If
                End If

                ChangeTransactionDetailLayout()
            Finally
                grdExpenses.ResumeRowSynchronization()
                grdExpenses.EndUpdate()
            End Try

            Try
                grdInventory.SuspendRowSynchronization()
                grdInventory.BeginUpdate()
                'Bind data to Purchase Transaction Detail grid
                If Not IsNothing(e.Result) Then
                    If Not result.InventoryDataSet Is Nothing Then
                        grdInventory.DataSource = result.InventoryDataSet.PurchaseTransaction
                        _IsCalledFromInventoryExportAs = False
                    Else
                        Dim purchase As PSAInventory = New PSAInventory
                        grdInventory.DataSource = purchase.PurchaseTransaction
                    End If
                End If

                ChangeTransactionDetailLayout()
            Finally
                grdInventory.ResumeRowSynchronization()
                grdInventory.EndUpdate()
            End Try
            FormatResultsAfterRetrieving()
            logger.Info("Retrieve Data finish.")
        End If

        ' These lines run after both the error branch and the success branch, returning the form
        ' to its idle state.
        pgbProgress.Value = 0
        pgbProgress.Text = String.Empty
        UseWaitCursor = False
        EnableRetrieveDataControls(True)

        UpdateTotalAmountExport()

    End Sub


#End Region

#Region "Async MYOB"

    ''' <summary>
    ''' Opens the company file, validates the licence, then reads invoices dated between the two
    ''' date pickers. Licence failures are thrown here and reach the completion handler as e.Error.
    ''' </summary>
    Private Sub bgwRetrieveDataFromMYOB_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRetrieveDataFromMYOB.DoWork
        Dim currentConfiguration As Configuration = Helper.Configuration
        Dim connectionProperties As MyobFileConnectionProperties = Helper.GetMyobConnectionPropertiesFromConfiguration(currentConfiguration)

        Using fileConnection As New MyobFileConnection(connectionProperties)
            fileConnection.Open()
            Dim licenseValidationResult As LicenseValidationEntity(Of MyobSerial)
            Dim mySerialLicenseValidator As MyobSerialLicenseValidator = Helper.CreateLicenseValidator()
            Try
                Dim serialNumber As String = String.Empty
                ' The licence key is the fixed prefix followed by the company file's serial
                ' number. When the file reports no serial number, a fixed fallback string is used,
                ' so validation still runs.
                If String.IsNullOrEmpty(fileConnection.CompanyFileInfo.SerialNumber) Then
                    serialNumber = "CWise,QAZWSXEDCRFV"
                Else
                    serialNumber = "CWise," + fileConnection.CompanyFileInfo.SerialNumber
                End If
                licenseValidationResult = mySerialLicenseValidator.IsLicenseValid(New MyobSerial(serialNumber))
            Catch ex As Exception
                ' Any failure during validation is wrapped with the original exception kept as the
                ' inner exception. This message is separate from the invalid-licence message
                ' below.
                Throw New LicenseException("Unable to check your license with Contoso Software. You cannot perform an Export to MYOB until this problem is resolved. Please contact Contoso Software for more information.", ex)
            End Try

            ' An invalid result stops the retrieval before any invoice is read.
            If Not licenseValidationResult.IsValid Then
                Throw New LicenseException("Your license with Contoso Software has expired. You cannot perform the Export function without a valid license. Please contact Contoso Software to renew your license.")
            End If

            Try
                Dim myobImport As New MyobImport(currentConfiguration)
                Dim myobInvoice As Invoice = Nothing
                ' The invoices are kept in the form field _MYOBInvoices and are also returned as
                ' the worker result.
                myobInvoice = myobImport.RetrieveInvoices(dteInvoiceDateFrom.DateTime, dteInvoiceDateTo.DateTime, fileConnection)
                _MYOBInvoices = myobInvoice
                e.Result = myobInvoice

            Catch ex As ConfigurationException

            Catch ex As MyobDataException
            Finally
                ' Reached after success, and also after a caught ConfigurationException or
                ' MyobDataException. In those two exception cases e.Result stays Nothing, so the
                ' completion handler leaves the payments grid as it was.
                If Not IsNothing(fileConnection) AndAlso fileConnection.State = ConnectionState.Open Then
                    fileConnection.Close()
                End If
            End Try

        End Using

    End Sub

    Private Sub bgwRetrieveDataFromMYOB_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRetrieveDataFromMYOB.RunWorkerCompleted
        If Not IsNothing(e.Error) Then
            UseWaitCursor = False
            EnableRetrieveDataControls(True)
        End If
        ' The result is read only when there was no error, because reading e.Result after a worker
        ' error throws.
        Dim myobInvoice As Invoice = If(e.Error Is Nothing, DirectCast(e.Result, Invoice), Nothing)
        'Bind data to grids
        Try
            grdInvoicePayments.SuspendRowSynchronization()
            grdInvoicePayments.BeginUpdate()
            ' A Nothing result, from an error or a caught data exception, leaves the payments grid
            ' and its totals unchanged.
            If Not IsNothing(myobInvoice) Then
                grdInvoicePayments.DataSource = myobInvoice
                UpdateInvoicePaymentTotals()
            End If
        Finally
            grdInvoicePayments.ResumeRowSynchronization()
            grdInvoicePayments.EndUpdate()
        End Try


        ' The progress bar, cursor and controls are reset whether or not anything was bound.
        FormatResultsAfterRetrieving()


        pgbProgress.Value = 0
        pgbProgress.Text = String.Empty
        UseWaitCursor = False
        EnableRetrieveDataControls(True)

        Dim logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        logger.Info("Retrieve Data finish.")

    End Sub
#End Region

#End Region


#Region " Event Controls "


    ''' <summary>
    ''' Shows or hides detail-band columns according to the export option combos. Value 0 shows the
    ''' item, cost and inventory account columns, and Location follows IsUseLocation; value 1 hides
    ''' those columns. Any other value, or a grid with no rows, leaves that grid's layout unchanged.
    ''' </summary>
    Private Sub ChangeTransactionDetailLayout()
        If grdInvoices.Rows.Count > 0 Then
            If CInt(cboInvoiceExportOptions.Value) = 0 Then
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("ItemNumber").Hidden = False
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("CostAccountNumber").Hidden = False
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("InventoryAccountNumber").Hidden = False
                If Helper.Configuration.IsUseLocation Then
                    grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = False
                Else
                    grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = True
                End If
            ElseIf CInt(cboInvoiceExportOptions.Value) = 1 Then
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("ItemNumber").Hidden = True
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("CostAccountNumber").Hidden = True
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("InventoryAccountNumber").Hidden = True
                grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = True
            End If
        End If

        If grdExpenses.Rows.Count > 0 Then

        End If

        If grdInventory.Rows.Count > 0 Then
            If CInt(cboPurchaseExportOptions.Value) = 0 Then
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("ItemNumber").Hidden = False
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("AccountNumber").Hidden = False
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("CostAccountNumber").Hidden = False
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("InventoryAccountNumber").Hidden = False
                If Helper.Configuration.IsUseLocation Then
                    grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = False
                Else
                    grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = True
                End If
            ElseIf CInt(cboPurchaseExportOptions.Value) = 1 Then
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("ItemNumber").Hidden = True
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("CostAccountNumber").Hidden = False
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("AccountNumber").Hidden = True
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("InventoryAccountNumber").Hidden = True
                grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects the invoice rows that must not be exported. If the invoices checkbox is clear,
    ''' every row is excluded. Otherwise a row is excluded when its Exclude cell is true or that
    ''' cell is locked (Activation.NoEdit). For example, with the box ticked, a row whose Exclude
    ''' value is False but whose cell is locked is still returned.
    ''' </summary>
    Private Function GetExcludedInvoiceRecord() As List(Of PSAInvoice.TransactionRow)
        Dim excludedList As List(Of PSAInvoice.TransactionRow) = New List(Of PSAInvoice.TransactionRow)
        Dim psaInvoiceData As New PSAInvoice()


        For Each row As UltraGridRow In grdInvoices.Rows
            ' Each grid row wraps a DataRowView, so the typed row is reached through its Row
            ' property. The cast expects the grid to be bound to the typed table.
            Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
            Dim invoiceRow As PSAInvoice.TransactionRow = DirectCast(rowView.Row, PSAInvoice.TransactionRow)
            If chkIncludeInvoices.Checked = False Then
                excludedList.Add(invoiceRow)
            ElseIf Convert.ToBoolean(row.Cells("Exclude").Value) OrElse row.Cells("Exclude").Activation = Activation.NoEdit Then
                excludedList.Add(invoiceRow)
            End If
        Next

        Return excludedList
    End Function

    ''' <summary>
    ''' Applies the same rule as GetExcludedInvoiceRecord to the expense grid and its checkbox.
    ''' </summary>
    Private Function GetExcludedExpenseRecord() As List(Of PSAExpense.ExpenseTransactionRow)
        Dim excludedList As List(Of PSAExpense.ExpenseTransactionRow) = New List(Of PSAExpense.ExpenseTransactionRow)
        Dim expense As PSAExpense = New PSAExpense()


        For Each row As UltraGridRow In grdExpenses.Rows
            Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
            Dim expenseRow As PSAExpense.ExpenseTransactionRow = DirectCast(rowView.Row, PSAExpense.ExpenseTransactionRow)
            If chkIncludeExpenses.Checked = False Then
                excludedList.Add(expenseRow)
            ElseIf Convert.ToBoolean(row.Cells("Exclude").Value) OrElse row.Cells("Exclude").Activation = Activation.NoEdit Then
                excludedList.Add(expenseRow)
            End If
        Next

        Return excludedList
    End Function

    ''' <summary>
    ''' Applies the same rule as GetExcludedInvoiceRecord to the inventory grid and its checkbox.
    ''' </summary>
    Private Function GetExcludedPurchaseRecord() As List(Of PSAInventory.PurchaseTransactionRow)
        Dim excludedList As List(Of PSAInventory.PurchaseTransactionRow) = New List(Of PSAInventory.PurchaseTransactionRow)
        Dim purchase As PSAInventory = New PSAInventory()

        For Each row As UltraGridRow In grdInventory.Rows
            Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
            Dim purchaseRow As PSAInventory.PurchaseTransactionRow = DirectCast(rowView.Row, PSAInventory.PurchaseTransactionRow)
            If chkIncludeInventory.Checked = False Then
                excludedList.Add(purchaseRow)
            ElseIf Convert.ToBoolean(row.Cells("Exclude").Value) OrElse row.Cells("Exclude").Activation = Activation.NoEdit Then
                excludedList.Add(purchaseRow)
            End If
        Next

        Return excludedList
    End Function

    ''' <summary>
    ''' Payment rows have no section checkbox, so a row is listed only when its Exclude cell is true
    ''' or locked. An empty grid returns an empty list.
    ''' </summary>
    Private Function GetExcludedInvoicePaymentRecord() As List(Of Invoice.InvoiceRow)
        Dim excludedList As List(Of Invoice.InvoiceRow) = New List(Of Invoice.InvoiceRow)

        For Each row As UltraGridRow In grdInvoicePayments.Rows
            Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
            Dim invoiceRow As Invoice.InvoiceRow = DirectCast(rowView.Row, Invoice.InvoiceRow)

            If Convert.ToBoolean(row.Cells("Exclude").Value) OrElse row.Cells("Exclude").Activation = Activation.NoEdit Then
                excludedList.Add(invoiceRow)
            End If

        Next

        Return excludedList
    End Function

#End Region


End Class
