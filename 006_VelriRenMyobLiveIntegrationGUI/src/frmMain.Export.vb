' Runs the form's two export directions on BackgroundWorker threads. One pushes the current batch
' to MYOB and then records the exported GL entries back on the server batch. The other sends each
' invoice's paid amount from the MYOB invoice rows to the server. Each DoWork loads the
' configuration into BLL.Helper.Configuration, makes its remote calls off the UI thread, reports
' progress through ReportProgress to a ProgressChanged handler that writes to pgbProgress, and
' passes its outcome through e.Result. The RunWorkerCompleted handlers run on the UI thread: they
' detach _ProgressProxy, show errors or summaries, mark grid rows and re-enable controls.
' RetrieveData picks a retrieval path by _ScreenMode.
Imports System.ComponentModel
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.BLL.Constants
Imports VelriRen.MyobLiveIntegration.BLL.Enums
Imports VelriRen.MyobLiveIntegration.BLL.MyobImport
Imports VelriRen.MyobLiveIntegration.CW
Imports Infragistics.Win.UltraWinGrid
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.ProgressProxy
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities.MyObClass
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.BLL.Interfaces
Imports VelriRen.MyobLiveIntegration.BLL.FormHandlers
Imports Cyvorix.Framework.ImprovedDialog
Imports VelriRen.MyobLiveIntegration.CW.Import
Imports MYOB.AccountRight.SDK.Contracts
Imports System.Text
Imports log4net

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '=====================================================
#Region "Local Variables"


#End Region

#Region "Controls"
#End Region

    '=====================================================
#Region "MYOB To CW Background Worker"

    ''' <summary>
    ''' Runs on the worker thread and produces an ExportToMYOBResult that pairs the MYOB export
    ''' outcome with the outcome of the batch update calls. The batch update runs only after
    ''' ExportToMyob returns. A failed batch update does not throw; it travels back inside
    ''' BatchUpdateResult, because the MYOB side has already been written by then.
    ''' </summary>
    Private Sub bgwExportToMYOB_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwExportToMYOB.DoWork
        Dim _logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _logger.InfoFormat("Export Data to Myob starts.")

        'Load configuration.
        Dim _configuration = BLL.Helper.LoadConfiguration(_configname, "")
        ' Sets the shared configuration read elsewhere, e.g. the RemoveTrailingZeroes check in the
        ' VelriRen payment export. Everything above the Try runs unguarded, so a
        ' ConfigurationException here reaches RunWorkerCompleted as e.Error rather than being
        ' caught below.
        BLL.Helper.Configuration = _configuration

        'Get COmpany File.
        Dim _CompanyFile As MYOBLive.Entities.MyobCompanyFile = BLL.Helper.RetrieveCompanyFile(_configuration)
        ' RetrieveLibraryFile takes the company file fetched on the line before, so these two
        ' calls must stay in this order.
        Dim _LibraryFile As CompanyFile = BLL.Helper.RetrieveLibraryFile(_configuration, _CompanyFile)

        Dim _configurationError As ConfigurationException

        ' Only ConfigurationException is caught, and it is rethrown so that it arrives as e.Error.
        ' Any other exception ends DoWork and arrives as e.Error.
        Try
            'Export to MYOB
            Dim _ExportExclusions As New BLL.ExportExclusions
            ' The same 0% message is reported before and after the exclusion lists are gathered,
            ' so the bar stays at zero until ExportToMyob raises its own progress events.
            bgwExportToMYOB.ReportProgress(0, "Retrieving Data...")
            ' The excluded invoices, expenses and purchases are collected before the export
            ' starts, so ExportToMyob can leave them out of what it sends.
            _ExportExclusions.Invoices = GetExcludedInvoiceRecord()
            _ExportExclusions.Expenses = GetExcludedExpenseRecord()
            _ExportExclusions.Purchases = GetExcludedPurchaseRecord()
            bgwExportToMYOB.ReportProgress(0, "Retrieving Data...")
            Dim _Myob = New BLL.MyobExport(_configuration)
            ' ExportToMyob raises ProgressUpdated on this worker thread. ProgressEventHandler
            ' forwards each event to ReportProgress, which raises ProgressChanged where the form
            ' can update pgbProgress.
            AddHandler _Myob.ProgressUpdated, AddressOf ProgressEventHandler
            Dim _MyobLiveExportResult As MYOBLive.ExportResult = Nothing
            ' Sends _CurrentBatch with the three per-type export options chosen in the combo
            ' boxes, the company and library files, and _combinedInvoicesNumber. The returned
            ' SuccessRecords and ErrorRecords drive everything that follows.
            _MyobLiveExportResult = _Myob.ExportToMyob(_CurrentBatch, _ExportExclusions, cboInvoiceExportOptions.Value, cboExpenseExportOptions.Value, cboPurchaseExportOptions.Value, _CompanyFile,
                                                                 _LibraryFile, _configuration, _combinedInvoicesNumber)
            ' 100% is reported before the batch update, so any later messages in this method also
            ' show at 100%.
            bgwExportToMYOB.ReportProgress(100, "Updating Batch...")
            'Update BAtch
            Dim _WebRequestBaseResult As New WebRequestResultBase

            'Do Update Batch only if there are successful records.
            If _MyobLiveExportResult.SuccessRecords.Count > 0 Then
                _logger.InfoFormat("Export to MYOB success {0} records",
                                  _MyobLiveExportResult.SuccessRecords.Count)
                ' Each dictionary maps a string key to a list of strings for one transaction type.
                ' A type with no successful records leaves its dictionary empty, and the server
                ' update for that type is skipped.
                Dim _DicInvoiceGLEntryRecID As New Dictionary(Of String, List(Of String))
                Dim _DicExpenseGLEntryRecID As New Dictionary(Of String, List(Of String))
                Dim _DicPurchaseGLEntryRecID As New Dictionary(Of String, List(Of String))

                ' The three dictionaries are reference objects, so this call fills them in place
                ' from the export result.
                GetInvoiceGLEntryRecIDMyobLive(_MyobLiveExportResult, _DicInvoiceGLEntryRecID,
                                               _DicExpenseGLEntryRecID, _DicPurchaseGLEntryRecID)

                ' One engine serves all three UpdateBatch calls below, with logging switched by
                ' the configuration flags.
                Dim _WebRequestEngine As New WebRequestEngine(BLL.Helper.GetWebRequestSettingsFromConfiguration(_configuration))
                _WebRequestEngine.LoggerCore = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
                _WebRequestEngine.LoggerWriteXMLData = LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")
                _WebRequestEngine.JSONDebug = _configuration.IsJSONLoggingEnabled
                _WebRequestEngine.IsDebugEnabled = _configuration.IsLoggingEnabled

                Dim _ProcessedBatchIDsString As String = VelriRenWebRequestParameter.GLBatchID

                ' Invoices, expenses and purchases each get their own UpdateBatch call with the
                ' same GLBatchID and the same three checkbox flags. They differ only in the
                ' dictionary sent. Each call's error, warning and processed-ID strings are
                ' appended to _WebRequestBaseResult in the order invoice, expense, purchase, with
                ' no separator added here.
                If _DicInvoiceGLEntryRecID.Count > 0 Then
                    _logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                    Dim _WebRequestBaseResultInvoice = _WebRequestEngine.UpdateBatch("Other", VelriRenWebRequestParameter.GLBatchID,
                                                                                     chkIncludeInvoices.Checked, chkIncludeExpenses.Checked,
                                                                                     chkIncludeInventory.Checked, _DicInvoiceGLEntryRecID)
                    _logger.InfoFormat("Update Batch Finish. {0}", _WebRequestBaseResultInvoice.ErrorMessage)
                    _logger.InfoFormat("Update Batch Finish. {0} Warnings:", _WebRequestBaseResultInvoice.WarningMessage)
                    _WebRequestBaseResult.ErrorMessage &= _WebRequestBaseResultInvoice.ErrorMessage
                    _WebRequestBaseResult.WarningMessage &= _WebRequestBaseResultInvoice.WarningMessage
                    _WebRequestBaseResult.ProcessedBatchIDs &= _WebRequestBaseResultInvoice.ProcessedBatchIDs
                    ' An error here is only reported as progress text with the server's message
                    ' appended. Later categories are still attempted.
                    If _WebRequestBaseResultInvoice.IsError Then
                        bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch, " & _
                                                        " Please validate your data has exported to MYOB, " & _
                                                        " If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & _WebRequestBaseResultInvoice.ErrorMessage)
                    Else
                        bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                    End If

                End If
                ' Same pattern as the invoice block, applied to the expense entries.
                If _DicExpenseGLEntryRecID.Count > 0 Then
                    _logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                    Dim _WebRequestBaseResultExpense = _WebRequestEngine.UpdateBatch("Other", VelriRenWebRequestParameter.GLBatchID,
                                                                                     chkIncludeInvoices.Checked, chkIncludeExpenses.Checked,
                                                                                     chkIncludeInventory.Checked, _DicExpenseGLEntryRecID)
                    _logger.InfoFormat("Update Batch Finish. {0}", _WebRequestBaseResultExpense.ErrorMessage)
                    _WebRequestBaseResult.ErrorMessage &= _WebRequestBaseResultExpense.ErrorMessage
                    _WebRequestBaseResult.WarningMessage &= _WebRequestBaseResultExpense.WarningMessage
                    _WebRequestBaseResult.ProcessedBatchIDs &= _WebRequestBaseResultExpense.ProcessedBatchIDs
                    If _WebRequestBaseResultExpense.IsError Then
                        bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch, " & _
                                                        " Please validate your data has exported to MYOB, " & _
                                                        " If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & _WebRequestBaseResultExpense.ErrorMessage)
                    Else
                        bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                    End If
                End If
                ' Same pattern again, for the purchase entries.
                If _DicPurchaseGLEntryRecID.Count > 0 Then
                    _logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                    Dim _WebRequestBaseResultPurchase = _WebRequestEngine.UpdateBatch("Other", VelriRenWebRequestParameter.GLBatchID,
                                                                                         chkIncludeInvoices.Checked, chkIncludeExpenses.Checked,
                                                                                         chkIncludeInventory.Checked, _DicPurchaseGLEntryRecID)
                    _logger.InfoFormat("Update Batch Finish. {0}", _WebRequestBaseResultPurchase.ErrorMessage)
                    _WebRequestBaseResult.ErrorMessage &= _WebRequestBaseResultPurchase.ErrorMessage
                    _WebRequestBaseResult.WarningMessage &= _WebRequestBaseResultPurchase.WarningMessage
                    _WebRequestBaseResult.ProcessedBatchIDs &= _WebRequestBaseResultPurchase.ProcessedBatchIDs
                    If _WebRequestBaseResultPurchase.IsError Then
                        bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch, " & _
                                                        " Please validate your data has exported to MYOB, " & _
                                                        " If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & _WebRequestBaseResultPurchase.ErrorMessage)
                    Else
                        bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                    End If
                End If
            End If

            ' This runs even when no records succeeded. In that case GLBatchID takes whatever a
            ' freshly created WebRequestBaseResult holds in ProcessedBatchIDs.
            VelriRenWebRequestParameter.GLBatchID = _WebRequestBaseResult.ProcessedBatchIDs

            ' RunWorkerCompleted casts e.Result back to this type with DirectCast, so DoWork must
            ' set exactly an ExportToMYOBResult.
            Dim _ExportToMYOBResult As New ExportToMYOBResult
            _ExportToMYOBResult.MYOBResult = _MyobLiveExportResult
            _ExportToMYOBResult.BatchUpdateResult = _WebRequestBaseResult
            e.Result = _ExportToMYOBResult
        Catch ex As ConfigurationException
            _configurationError = ex
            Throw
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Called on the worker thread while ExportToMyob runs. It passes the export's value and
    ''' message straight to ReportProgress, so the value must suit pgbProgress.Value.
    ''' </summary>
    Private Sub ProgressEventHandler(ByVal sender As Object, e As BLL.MyobExport.ProgressEventArgs)
        bgwExportToMYOB.ReportProgress(e.Value, e.Message)
    End Sub

    ''' <summary>
    ''' UserState is the message string given to ReportProgress. For example, ReportProgress(45,
    ''' "Retrieving Data...") sets the bar to 45 and its text to "45% Retrieving Data...".
    ''' </summary>
    Private Sub bgwExportToMYOB_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgwExportToMYOB.ProgressChanged
        Dim _Message As String = e.UserState
        pgbProgress.Value = e.ProgressPercentage
        pgbProgress.Text = e.ProgressPercentage & "% " & _Message
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends, whether it finished or threw.
    ''' </summary>
    Private Sub bgwExportToMYOB_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwExportToMYOB.RunWorkerCompleted

        'First unsubscribe to progress update event.
        Dim _logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' Controls are re-enabled before the error check, so they come back on the early-return
        ' error path too.
        EnableExportControls(True)
        ' _ProgressProxy is dereferenced without a check, so it must still be set when the worker
        ' completes. Clearing it afterwards means the next run has to assign a new proxy.
        RemoveHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
        _ProgressProxy = Nothing

        ' Reading e.Result while e.Error is set throws, so the error branch returns first. It
        ' resets the wait cursor and updates the totals before returning. The
        ' controls were already re-enabled above.
        If e.Error IsNot Nothing Then
            ' License failures get their own dialog title; every other exception from DoWork is
            ' shown as a general error.
            If TypeOf (e.Error) Is Cyvorix.Framework.LicenseValidator.LicenseException Then
                ErrorDialog.Show(Me, e.Error, "License Invalid", ErrorDialogButtons.OKOnly, True)
            Else
                ErrorDialog.Show(Me, e.Error, "An Error Has Occurred", ErrorDialogButtons.OKOnly, True)
            End If
            UseWaitCursor = False
            UpdateTotalAmountExport()
            Return
        Else
            ' Nothing here means DoWork returned no result.
            If e.Result IsNot Nothing Then

                ' ResetErrorRowToSuccess clears the error marks from the previous run before
                ' BuildTransactionErrors applies this run's errors. That way, rows that now
                ' succeed stop showing as failed.
                Dim _ExportToMyobResult As ExportToMYOBResult = DirectCast(e.Result, ExportToMYOBResult)
                ResetErrorRowToSuccess(_ApplicationImageList)
                Dim _MyobLiveExportResult As MYOBLive.ExportResult = _ExportToMyobResult.MYOBResult
                ' The summary is computed from the whole export result before the error branch, so
                ' the result dialog gets counts and totals whether or not errors occurred.
                Dim _ExportSummaryAmounts As ExportSummaryAmounts = CalculateTotalAmountsExportedMyobLive(_MyobLiveExportResult)
                ' With 3 error records, the progress text becomes "3 errors were encountered
                ' exporting to MYOB." followed by a new line and the review prompt.
                If _MyobLiveExportResult.ErrorRecords.Count > 0 Then
                    Dim _ExportErrorMessage As New StringBuilder

                    _logger.InfoFormat("Myob returned {0} error records.", _MyobLiveExportResult.ErrorRecords.Count)

                    'Show MYOB Export Error Messages on the corresponding ErrorMessage column.
                    BuildTransactionErrors(_MyobLiveExportResult, _ApplicationImageList)

                    Dim _ExportErrorSummary As String
                    _ExportErrorSummary = String.Format("{0} errors were encountered exporting to MYOB.{1}Please review any transactions highlighted in red.", _MyobLiveExportResult.ErrorRecords.Count.ToString, Environment.NewLine)
                    pgbProgress.Text = _ExportErrorSummary

                End If
                ' The result dialog receives the processed batch IDs, the success and failure
                ' counts and the amounts for each type (formatted with 2 decimals), the three
                ' include flags, and each type's log.
                Dim _ExportToMyobResultForm As New frmExportToMYOBResult
                _ExportToMyobResultForm.setFormData(_ExportToMyobResult.BatchUpdateResult.ProcessedBatchIDs,
                                                    _ExportSummaryAmounts.InvoiceNumberOfSuccess,
                                                    _ExportSummaryAmounts.InvoiceNumberOfFail,
                                                    FormatToCurrency(_ExportSummaryAmounts.InvoiceTotalAmountSuccess, 2),
                                                    FormatToCurrency(_ExportSummaryAmounts.InvoiceTotalAmountFail, 2),
                                                    _ExportSummaryAmounts.ExpenseNumberOfSuccess,
                                                    _ExportSummaryAmounts.ExpenseNumberOfFail,
                                                    FormatToCurrency(_ExportSummaryAmounts.ExpenseTotalAmountSuccess, 2),
                                                    FormatToCurrency(_ExportSummaryAmounts.ExpenseTotalAmountFail, 2),
                                                    _ExportSummaryAmounts.PurchaseNumberOfSuccess,
                                                    _ExportSummaryAmounts.PurchaseNumberOfFail,
                                                    FormatToCurrency(_ExportSummaryAmounts.PurchaseTotalAmountSuccess, 2),
                                                    FormatToCurrency(_ExportSummaryAmounts.PurchaseTotalAmountFail, 2),
                                                    chkIncludeInvoices.Checked,
                                                    chkIncludeExpenses.Checked,
                                                    chkIncludeInventory.Checked,
                                                    _ExportSummaryAmounts.InvoiceLog, _ExportSummaryAmounts.ExpenseLog, _ExportSummaryAmounts.PurchaseLog)

                ' ShowDialog blocks until the summary dialog is closed. Only then do the
                ' batch-update warnings below appear.
                _ExportToMyobResultForm.ShowDialog()

                Dim _BatchUpdateResult As CW.IWebRequestResult = _ExportToMyobResult.BatchUpdateResult

                If _BatchUpdateResult IsNot Nothing Then
                    If _BatchUpdateResult.IsError Then
                        ' {0} is a line break, {1} is the batch ID from _CurrentBatch.GLExportInfo
                        ' rather than the processed IDs, and {2} is the server's accumulated error
                        ' text.
                        MessageBox.Show(String.Format("Your MYOB file was updated, HOWEVER there was an error creating batch #{1} in VelriRen.{0}{0}" & _
                                                      "VelriRen returned the following error: {2}{0}{0}" & _
                                                      "Please be advised that as a result of this some transactions may still appear as not exported when they actually have. " & _
                                                      "Please review if these transactions appear in your MYOB file to avoid duplication of information.",
                                                      Environment.NewLine, _CurrentBatch.GLExportInfo.GLBatchID.ToString, _BatchUpdateResult.ErrorMessage), "Error Updating the Batch in VelriRen", _
                                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    ' The check for a non-empty warning is separate from IsError, so an error box
                    ' and a warning box can both appear in a row. The warning text is also written
                    ' to the log with the same format.
                    If _BatchUpdateResult.WarningMessage <> "" Then
                        MessageBox.Show(String.Format("Your MYOB file was updated, HOWEVER there was an error creating batch in VelriRen.{0}{0}" & _
                                                      "We have attempted to process each item individually {0}{2}{0}{0} Following Batch IDs have been individually created {0}{1}{0}{0}" & _
                                                      "Please be advised that as a result of this some transactions may still appear as not exported when they actually have. " & _
                                                      "Please review if these transactions appear in your MYOB file to avoid duplication of information.",
                                                      Environment.NewLine, _BatchUpdateResult.ProcessedBatchIDs, _BatchUpdateResult.WarningMessage), "Error Updating the Batch in VelriRen", _
                                                      MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        _logger.InfoFormat("Your MYOB file was updated, HOWEVER there was an error creating batch in VelriRen.{0}{0}" & _
                                                     "We have attempted to process each item individually {0}{2}{0}{0} Following Batch IDs have been individually created {0}{1}{0}{0}" & _
                                                     "Please be advised that as a result of this some transactions may still appear as not exported when they actually have. " & _
                                                     "Please review if these transactions appear in your MYOB file to avoid duplication of information.",
                                                     Environment.NewLine, _BatchUpdateResult.ProcessedBatchIDs, _BatchUpdateResult.WarningMessage)
                    End If
                End If

                ' Runs only when DoWork returned a result, after every dialog has closed.
                DisableSuccessExportGridRow()
            End If

        End If
        ' Reached when there was no error, including when e.Result was Nothing.
        UseWaitCursor = False
        EnableExportControls(True)
        UpdateTotalAmountExport()
        _logger.InfoFormat("Export Data to Myob finish.")
    End Sub


#End Region

    '=====================================================
#Region "CW To MYOB Export Background worker"

    ''' <summary>
    ''' Runs on the worker thread. It builds one InvoiceExportItem for each MYOB invoice row not
    ''' excluded from payment export, then calls UpdateInvoicePaidAmount for each item in turn. A
    ''' failed call marks its own item and the loop moves on, so e.Result always carries the full
    ''' list with a failure flag on each item.
    ''' </summary>
    Private Sub bgwExportToCW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwExportToCW.DoWork
        Dim _logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _logger.InfoFormat("Export Data to Velriren starts.")

        Dim iPercentCW As Integer

        'Load configuration.
        Dim _configuration = BLL.Helper.LoadConfiguration(_configname, "")
        BLL.Helper.Configuration = _configuration

        ' This engine is set up the same way as the one in the MYOB export, but here it is built
        ' before any work starts.
        Dim _WebRequestEngineCW = New WebRequestEngine(BLL.Helper.GetWebRequestSettingsFromConfiguration(_configuration))
        _WebRequestEngineCW.LoggerCore = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        _WebRequestEngineCW.LoggerWriteXMLData = LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")

        'Update the paid amount on VelriRen CRM.
        _WebRequestEngineCW.LoggerCore.Info("UpdateInvoicePaidAmount starts.")
        _WebRequestEngineCW.JSONDebug = _configuration.IsJSONLoggingEnabled
        _WebRequestEngineCW.IsDebugEnabled = _configuration.IsLoggingEnabled

        ' The exclusion list is read once, before the rows are scanned.
        Dim _ExcludedInvoicePayments = GetExcludedInvoicePaymentRecord()

        Dim _ListOfInvoiceExportItems As New List(Of InvoiceExportItem)

        ' A row is skipped when its InvoiceNumber equals the InvoiceNumber of any excluded
        ' payment. All other rows are wrapped, in table order, for the update loop.
        For Each _InvoiceRow As Invoice.InvoiceRow In _MYOBInvoices._Invoice.Rows
            If Not _ExcludedInvoicePayments.Select(Function(i) i.InvoiceNumber).ToList.Contains(_InvoiceRow.InvoiceNumber) Then
                Dim _InvoiceExportItem As New InvoiceExportItem
                _InvoiceExportItem.InvoiceRow = _InvoiceRow
                _ListOfInvoiceExportItems.Add(_InvoiceExportItem)
            End If
        Next

        ' With no items the loop below never runs, so the division in the percentage can't be by
        ' zero.
        Dim _invoiceTotalCount As Integer = _ListOfInvoiceExportItems.Count
        iPercentCW = 0
        Dim _invoiceProcessCount As Integer = 0

        For Each _InvoiceExportItem As InvoiceExportItem In _ListOfInvoiceExportItems

            _invoiceProcessCount += 1
            ' The division gives a Double, and Floor rounds it down. For example, item 3 of 7
            ' gives Floor(300 / 7) = 42, and the last item always gives 100.
            iPercentCW = Convert.ToInt32(Math.Floor(_invoiceProcessCount * 100 / _invoiceTotalCount))
            bgwExportToCW.ReportProgress(iPercentCW, "Updating invoice payments...")

            Dim _InvoiceNumber As String

            ' Trimming changes only the number sent to VelriRen. The item and the grid keep the
            ' original number.
            If BLL.Helper.Configuration.RemoveTrailingZeroes Then
                _InvoiceNumber = BLL.Helper.RemoveLeadingZeroes(_InvoiceExportItem.InvoiceRow.InvoiceNumber)
            Else
                _InvoiceNumber = _InvoiceExportItem.InvoiceRow.InvoiceNumber
            End If

            ' The amount sent is the row's TotalToApply converted to Decimal. The date sent is the
            ' row's LastPaymentDate.
            Dim _AmountPaid As Decimal = CType(_InvoiceExportItem.InvoiceRow.TotalToApply, Decimal)
            Dim _PaidDate As Date = _InvoiceExportItem.InvoiceRow.LastPaymentDate

            _WebRequestEngineCW.LoggerCore.InfoFormat("Updating paid amount for invoice # {0}.", _InvoiceNumber)
            Dim _UpdateInvoicePaidAmountResult = _WebRequestEngineCW.UpdateInvoicePaidAmount(_InvoiceNumber, _AmountPaid, _PaidDate)

            ' The item is kept in the list either way. Only failures set FailedExport,
            ' ErrorMessage and ExportException, so the completed handler can count and show them.
            If _UpdateInvoicePaidAmountResult.IsError Then
                _InvoiceExportItem.FailedExport = True
                _InvoiceExportItem.ErrorMessage = _UpdateInvoicePaidAmountResult.ErrorMessage
                _InvoiceExportItem.ExportException = _UpdateInvoicePaidAmountResult.Exception
            End If
        Next

        ' A final 100% is reported even when no invoices were processed.
        bgwExportToCW.ReportProgress(100, "Updating invoice payments...")

        _WebRequestEngineCW.LoggerCore.Info("UpdateInvoicePaidAmount Finish.")

        ' The completed handler casts this back to List(Of InvoiceExportItem), so the type must
        ' not change.
        e.Result = _ListOfInvoiceExportItems
    End Sub

    Private Sub bgwExportToCW_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bgwExportToCW.ProgressChanged
        Dim _Message As String = e.UserState
        pgbProgress.Value = e.ProgressPercentage
        pgbProgress.Text = e.ProgressPercentage & "% " & _Message
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the payment update ends. It shows errors, or the per-invoice
    ''' outcome, and records the date range used.
    ''' </summary>
    Private Sub bgwExportToCW_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwExportToCW.RunWorkerCompleted

        'First unsubscribe to progress update event.
        Dim _logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        EnableExportControls(True)
        RemoveHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
        _ProgressProxy = Nothing

        If e.Error IsNot Nothing Then
            If TypeOf (e.Error) Is Cyvorix.Framework.LicenseValidator.LicenseException Then
                ErrorDialog.Show(Me, e.Error, "License Invalid", ErrorDialogButtons.OKOnly, True)
            Else
                ErrorDialog.Show(Me, e.Error, "An Error Has Occurred", ErrorDialogButtons.OKOnly, True)
            End If
            ' The error path returns here, so _LastInvoiceUpdateDateTo is not updated and the
            ' totals are not recalculated on failure.
            UseWaitCursor = False
            Return
        Else
            If e.Result IsNot Nothing Then
                Dim _ListOfInvoiceExportItems As List(Of InvoiceExportItem) = CType(e.Result, List(Of InvoiceExportItem))

                ResetErrorRowToSuccess(_ApplicationImageList)
                ' SetTabState receives the full item list, including failures, after the old error
                ' marks are cleared.
                SetTabState(_ListOfInvoiceExportItems)
                ' Counts the items whose update failed. For example, 2 failures out of 10 items
                ' show "2 errors were encountered exporting to VelriRen." in both a message box
                ' and the progress text.
                Dim _NumberOfErrorInvoiceExportItems As Integer = _ListOfInvoiceExportItems.Where(Function(i) i.FailedExport = True).Select(Function(i) i).Count
                If _NumberOfErrorInvoiceExportItems > 0 Then
                    _logger.InfoFormat("VelriRen returned {0} error records.", _NumberOfErrorInvoiceExportItems)

                    Dim _ExportErrorMessage As String = String.Format("{0} errors were encountered exporting to VelriRen.{1}Please review any transactions highlighted in red.", _NumberOfErrorInvoiceExportItems.ToString, Environment.NewLine)
                    MessageBox.Show(_ExportErrorMessage, "Export To VelriRen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    pgbProgress.Text = _ExportErrorMessage
                Else
                    MessageBox.Show(String.Format("Export to VelriRen completed successfully."), "Export To VelriRen", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' Runs after the outcome message box closes, and only when a result list came
                ' back.
                DisableSuccessExportGridRow()
            End If
        End If
        UseWaitCursor = False
        EnableExportControls(True)
        _logger.InfoFormat("Export Data to VelriRen finish.")

        ' Taken from dteInvoiceDateTo on every non-error completion, including one where e.Result
        ' was Nothing.
        _LastInvoiceUpdateDateTo = dteInvoiceDateTo.DateTime
    End Sub

#End Region

    '=====================================================
#Region "Methods"

    ''' <summary>
    ''' If Async is True and the worker is busy, the request is ignored. In VelrirenToMYOB mode
    ''' with Async False, data is retrieved and presented on the calling thread. In
    ''' MYOBToVelriren mode both branches start the background worker. RunWorkerAsync raises
    ''' InvalidOperationException while the worker is busy, so a call with Async False must not
    ''' overlap a running retrieval.
    ''' </summary>
    Private Sub RetrieveData(Optional ByVal Async As Boolean = True)
        Select Case _ScreenMode
            Case ScreenModeEnum.VelrirenToMYOB
                If Async = True AndAlso Me.bgwRetrieveDataFromCW.IsBusy = False Then
                    Me.bgwRetrieveDataFromCW.RunWorkerAsync()
                End If
                If Async = False Then
                    ' Retrieval and presentation both run on the calling thread here, so the
                    ' caller blocks until the server returns the batch.
                    Dim _Batch = RetrieveDataFromCW()
                    PresentDataFromCW(_Batch)
                End If

            Case ScreenModeEnum.MYOBToVelriren
                If Async = True AndAlso Me.bgwRetrieveDataFromMYOB.IsBusy = False Then
                    Me.bgwRetrieveDataFromMYOB.RunWorkerAsync()
                End If
                If Async = False Then
                    Me.bgwRetrieveDataFromMYOB.RunWorkerAsync()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fetches a batch synchronously through _MyHandler, using the through-date, the three include
    ''' checkboxes and the three per-type export options.
    ''' </summary>
    Private Function RetrieveDataFromCW() As Batch
        Dim _Logger As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        ' Clearing ImportExceptions first means that afterwards they hold only the problems from
        ' this retrieval.
        _MyHandler.ImportExceptions.Clear()
        Dim _Batch As Batch = _MyHandler.RetrieveDataFromCW(dteThruDate.DateTime,
                                                            chkIncludeInvoices.Checked,
                                                            chkIncludeExpenses.Checked,
                                                            chkIncludeInventory.Checked,
                                                            cboInvoiceExportOptions.Value,
                                                            cboExpenseExportOptions.Value,
                                                            cboPurchaseExportOptions.Value,
                                                            _LogPath, _Logger, _configname)
        Return _Batch

    End Function

#End Region

End Class
