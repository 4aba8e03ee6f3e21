' Runs an unattended import and export cycle on a timer, and handles the tray menu items that
' control and inspect those runs. Each tick reloads the configuration and retrieves fresh data
' into the grids. It then validates the included rows, exports to the accounting file and pushes
' the exported record IDs back to the source system's batches. Finally it builds an HTML report
' that it stores in _HTMLLog and can email. The button and flash-timer handlers start and stop
' these ticks, and the menu handlers show or hide the form, show the stored report, or open the
' log4net file. Shared form state ties them together: _IsExportRunning, _HTMLLog, _oMyobResult and
' _CurrentBatch.
Imports System.ComponentModel
Imports System.IO
Imports cyvorix.Framework
Imports VelriRen.MyobLiveIntegration.BLL
Imports System.Text
Imports System.Reflection.Emit
Imports DevExpress.Utils
Imports VelriRen.MyobLiveIntegration.CW
Imports System.Configuration
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports MYOB.AccountRight.SDK.Contracts
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Nested Classes"
    ''' <summary>
    ''' This class is used for returning the export to MYOB step of running the import.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ExportToMYOBResult
        ''' <summary>
        ''' Result of the export call, holding the success and error record collections that the
        ''' report and batch update read.
        ''' </summary>
        Public Property MYOBResult As ExportResult
        ''' <summary>
        ''' Combined outcome of the batch update requests made after a successful export.
        ''' </summary>
        Public Property BatchUpdateResult As CW.IWebRequestResult
    End Class
    ''' <summary>
    ''' Per-category counts, money totals and log text for one export; it is filled by
    ''' CalculateTotalAmountsExportedMyobLive and read by the report section of tmrAutoRun_Tick.
    ''' </summary>
    Private Class ExportSummaryAmounts
        ''' <summary>
        ''' Money totals start at zero, so a category with no records reports a total of 0.
        ''' </summary>
        Public InvoiceTotalAmountSuccess As Double = 0
        Public InvoiceTotalAmountFail As Double = 0
        Public ExpenseTotalAmountSuccess As Double = 0
        Public ExpenseTotalAmountFail As Double = 0
        Public PurchaseTotalAmountSuccess As Double = 0
        Public PurchaseTotalAmountFail As Double = 0
        ''' <summary>
        ''' Document counts per category, split by success and failure, printed beside the matching
        ''' totals.
        ''' </summary>
        Public InvoiceNumberOfSuccess As Integer = 0
        Public InvoiceNumberOfFail As Integer = 0
        Public ExpenseNumberOfSuccess As Integer = 0
        Public ExpenseNumberOfFail As Integer = 0
        Public PurchaseNumberOfSuccess As Integer = 0
        Public PurchaseNumberOfFail As Integer = 0
        ''' <summary>
        ''' Per-category log text; it starts empty rather than Nothing, so it can be appended to
        ''' without a null check.
        ''' </summary>
        Public InvoiceLog As String = ""
        Public ExpenseLog As String = ""
        Public PurchaseLog As String = ""
    End Class
#End Region


#Region "Private Variables"
#End Region


    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on mnuDisplayForm_Click can bind to it.
    ''' </summary>
    Private WithEvents mnuDisplayForm As System.Windows.Forms.ToolStripMenuItem


    ''' <summary>
    ''' This method validates the retrieved data, exports it to MYOB, updates the batches and builds the run report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrAutoRun_Tick(sender As Object, e As EventArgs) Handles tmrAutoRun.Tick
        ' errorCount counts included rows that failed validation; validCount counts every other
        ' row, and it alone decides whether the export runs.
        Dim errorCount, validCount As Integer
        Dim logger As log4net.ILog
        errorCount = 0
        validCount = 0
        ' The same logger name is given to the web request engine below, so both write to one log
        ' stream.
        logger = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' Accumulates the whole HTML report; it is only published to _HTMLLog once the run reaches
        ' its end without an unhandled exception.
        Dim sb As New StringBuilder()
        Dim config As BLL.Configuration
        Try
            ' The UI is locked for the duration of the run and unlocked after the outer Try,
            ' whichever way the Try ends.
            Me.UseWaitCursor = True
            EnableRetrieveDataControls(False)
            ' Guards against overlapping runs; when an export is already in progress this tick
            ' does no work but still falls through to restore the cursor and re-enable the
            ' controls.
            If _IsExportRunning Then
                Exit Try
            End If
            _IsExportRunning = True
            ' Stamped before any work, so the menu shows when the last run started even if that
            ' run fails.
            Me.mnuLastRunDetails.Text = "Last Run: " & CStr(Now)
            ' Configuration is reloaded on every tick and published to the shared Helper, so
            ' changes saved between ticks take effect on the next run.
            config = BLL.Helper.LoadConfiguration(_configname, "")
            BLL.Helper.Configuration = config
            logger.InfoFormat("AUTO Import from Velriren started.")
            ' Fills the three grids before the validation loops below read their rows.
            RetrieveData(False)
            ' Header of the report; every later section is appended inside this same paragraph,
            ' which is closed after the export section.
            sb.Append("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.1//EN"" ""http://www.w3.org/TR/xhtml11/DTD/xhtml11.dtd""> ")
            sb.Append("    <html xmlns=""http://www.w3.org/1999/xhtml"" >")
            sb.Append("    <head>")
            sb.Append("        <title>Velriren to MYOB Integration Report</title>")
            sb.Append("    </head>")
            sb.Append("    <body style=""font-size: 9pt; color: black; font-style: normal; font-family: Arial"">")
            sb.Append("    <p>")
            sb.Append("<font size=""6"" color=""blue"">  Velriren to MYOB Integration Report.</font><br />")
            sb.Append("Please find your run report for " & CStr(DateTime.Now) & " .<br />")
            sb.Append("       <br />")
            sb.Append("<br/><br/><font color=""blue"">========================================<br />")
            sb.Append("Import Report<br />")
            sb.Append("========================================</font><br />")

            ' Only categories whose checkbox is ticked are validated and reported; an unticked
            ' category adds nothing to either counter.
            If chkIncludeInvoices.Checked Then
                sb.Append("<font color=""blue"">+++++++++ Invoices +++++++++</font><br />")
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInvoices.Rows
                    Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
                    Dim invoice As CW.PSAInvoice.TransactionRow = DirectCast(rowView.Row, CW.PSAInvoice.TransactionRow)
                    ' A row is counted as an error only if it is not already excluded and is
                    ' invalid; excluded rows fall to the Else branch, where they are reported OK
                    ' and counted as valid.
                    If Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Not invoice.IsValid Then
                        errorCount += 1
                        ' Within this branch IsValid is always False, so the red text always reads
                        ' False.
                        sb.Append(invoice.DocumentNumber & "  - IS Valid:<font color=""red"">  " & CStr(invoice.IsValid) & "</font>      <br />")
                        If invoice.ErrorMessage <> String.Empty Then
                            sb.Append("<font size=""1"" color=""red"">  " & invoice.ErrorMessage & "</font>      <br />")
                        End If
                        ' The failing row is flagged Exclude in the grid, and this happens before
                        ' the exclusion lists are gathered further down.
                        row.Cells("Exclude").Value = True
                    Else
                        validCount += 1
                        sb.Append(invoice.DocumentNumber & "  - IS Valid:<font color=""green""> OK </font>     <br />")
                    End If
                Next
            End If

            ' Same validation pattern as invoices, applied to the expense grid.
            If chkIncludeExpenses.Checked Then
                sb.Append("<font color=""blue"">+++++++++ Expenses +++++++++</font><br />")
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdExpenses.Rows
                    Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
                    Dim expense As CW.PSAExpense.ExpenseTransactionRow = DirectCast(rowView.Row, CW.PSAExpense.ExpenseTransactionRow)
                    ' Excluded rows again take the Else branch and raise validCount.
                    If Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Not expense.IsValid Then
                        errorCount += 1
                        sb.Append(expense.DocumentNumber & "  - IS Valid:<font color=""red"">  " & CStr(expense.IsValid) & "</font>      <br />")
                        If expense.ErrorMessage <> String.Empty Then
                            sb.Append("<font size=""1"" color=""red"">  " & expense.ErrorMessage & "</font>      <br />")
                        End If
                        ' The invalid expense row is flagged Exclude before the exclusion lists
                        ' are built.
                        row.Cells("Exclude").Value = True
                    Else
                        validCount += 1
                        sb.Append(expense.DocumentNumber & "  - IS Valid:<font color=""green""> OK </font>     <br />")
                    End If
                Next
            End If

            ' Same validation pattern, applied to the inventory purchase grid.
            If chkIncludeInventory.Checked Then
                sb.Append("<font color=""blue"">+++++++++ Inventory +++++++++</font><br />")
                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdInventory.Rows
                    Dim rowView As DataRowView = DirectCast(row.ListObject, DataRowView)
                    Dim purchase As CW.PSAInventory.PurchaseTransactionRow = DirectCast(rowView.Row, CW.PSAInventory.PurchaseTransactionRow)
                    If Not Convert.ToBoolean(row.Cells("Exclude").Value) AndAlso Not purchase.IsValid Then
                        errorCount += 1
                        sb.Append(purchase.DocumentNumber & "  - IS Valid:<font color=""red"">  " & CStr(purchase.IsValid) & "</font>      <br />")
                        If purchase.ErrorMessage <> String.Empty Then
                            sb.Append("<font size=""1"" color=""red"">  " & purchase.ErrorMessage & "</font>      <br />")
                        End If
                        ' The invalid purchase row is flagged Exclude before the exclusion lists
                        ' are built.
                        row.Cells("Exclude").Value = True
                    Else
                        validCount += 1
                        sb.Append(purchase.DocumentNumber & "  - IS Valid:<font color=""green""> OK </font>     <br />")
                    End If
                Next
            End If

            ' The export runs only if at least one row counted as valid; for example, with all
            ' three checkboxes cleared both counters stay 0 and the run goes to the message in the
            ' Else branch.
            If validCount > 0 Then
                logger.InfoFormat("Export Data to Myob starts.")
                sb.Append("<br/><br/><font color=""blue"">========================================<br />")
                sb.Append("Export Report<br />")
                sb.Append("========================================</font><br />")
                ' These two lookups sit outside the inner Try, so a ConfigurationException here
                ' goes to the outer Catch; that Catch skips the report storage and the email.
                Dim myobFile As MyobCompanyFile = BLL.Helper.RetrieveCompanyFile(config)
                Dim libraryFile As CompanyFile = BLL.Helper.RetrieveLibraryFile(config, myobFile)
                Try
                    Dim exclusions As New BLL.ExportExclusions()
                    bgwExportToMYOB.ReportProgress(0, "Retrieving Data...")
                    ' The exclusion lists are gathered after the validation loops, so they are
                    ' read after the Exclude flags set above.
                    exclusions.Invoices = GetExcludedInvoiceRecord()
                    exclusions.Expenses = GetExcludedExpenseRecord()
                    exclusions.Purchases = GetExcludedPurchaseRecord()
                    Dim exporter As New BLL.MyobExport(config)
                    ' Cleared first, so a failed export never leaves the previous run's result in
                    ' place.
                    _oMyobResult = Nothing
                    ' The three option combos hold integer values, which are converted to the
                    ' matching BLL enum values.
                    _oMyobResult = exporter.ExportToMyob(_CurrentBatch, exclusions, CType(CInt(cboInvoiceExportOptions.Value), BLL.Enums.InvoiceExportOptions), CType(CInt(cboExpenseExportOptions.Value), BLL.Enums.ExpenseExportOptions), CType(CInt(cboPurchaseExportOptions.Value), BLL.Enums.PurchaseExportOptions), myobFile, libraryFile, config, _combinedInvoicesNumber)
                    Dim batchUpdateResult As New CW.WebRequestResultBase()
                    ' Batches are updated only when at least one record was exported successfully;
                    ' otherwise batchUpdateResult stays empty and reports no error.
                    If _oMyobResult.SuccessRecords.Count > 0 Then
                        logger.InfoFormat("Export to MYOB success {0} records", _oMyobResult.SuccessRecords.Count)
                        sb.Append("Export to MYOB success " & CStr(_oMyobResult.SuccessRecords.Count) & " records <br />")
                        Dim invoiceRecIDs As New Dictionary(Of String, List(Of String))()
                        Dim expenseRecIDs As New Dictionary(Of String, List(Of String))()
                        Dim purchaseRecIDs As New Dictionary(Of String, List(Of String))()
                        ' Splits the exported records into three dictionaries, one per category,
                        ' for the per-category batch updates below.
                        GetInvoiceGLEntryRecIDMyobLive(_oMyobResult, invoiceRecIDs, expenseRecIDs, purchaseRecIDs)
                        ' The engine's settings come from the configuration, and its JSON and
                        ' debug logging follow the configuration's logging flags.
                        Dim requestEngine As New CW.WebRequestEngine(BLL.Helper.GetWebRequestSettingsFromConfiguration(config))
                        requestEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
                        requestEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")
                        requestEngine.JSONDebug = config.IsJSONLoggingEnabled
                        requestEngine.IsDebugEnabled = config.IsLoggingEnabled

                        If invoiceRecIDs.Count > 0 Then
                            logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                            ' Each update call sends one category's dictionary but passes all
                            ' three checkbox states, using the same "Other" type and GLBatchID
                            ' parameter.
                            Dim invoiceBatchResult As CW.IWebRequestResult = requestEngine.UpdateBatch("Other", BLL.Constants.VelriRenWebRequestParameter.GLBatchID, chkIncludeInvoices.Checked, chkIncludeExpenses.Checked, chkIncludeInventory.Checked, invoiceRecIDs)
                            logger.InfoFormat("Update Batch Finish. {0}", invoiceBatchResult.ErrorMessage)
                            logger.InfoFormat("Update Batch Finish. {0} Warnings:", invoiceBatchResult.WarningMessage)
                            ' Results are concatenated across categories with no separator; for
                            ' example, invoice error "A" followed by purchase error "B" gives
                            ' "AB". A Nothing message adds an empty string.
                            batchUpdateResult.ErrorMessage &= If(invoiceBatchResult.ErrorMessage Is Nothing, "", invoiceBatchResult.ErrorMessage)
                            batchUpdateResult.WarningMessage &= If(invoiceBatchResult.WarningMessage Is Nothing, "", invoiceBatchResult.WarningMessage)
                            batchUpdateResult.ProcessedBatchIDs &= If(invoiceBatchResult.ProcessedBatchIDs Is Nothing, "", invoiceBatchResult.ProcessedBatchIDs)
                            ' A failed batch update is reported through progress but does not stop
                            ' the later category updates or the report.
                            If invoiceBatchResult.IsError Then
                                bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch,  Please validate your data has exported to MYOB,  If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & invoiceBatchResult.ErrorMessage)
                            Else
                                bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                            End If
                        End If

                        If expenseRecIDs.Count > 0 Then
                            logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                            ' Same update call as for invoices, this time with the expense record
                            ' IDs.
                            Dim expenseBatchResult As CW.IWebRequestResult = requestEngine.UpdateBatch("Other", BLL.Constants.VelriRenWebRequestParameter.GLBatchID, chkIncludeInvoices.Checked, chkIncludeExpenses.Checked, chkIncludeInventory.Checked, expenseRecIDs)
                            logger.InfoFormat("Update Batch Finish. {0}", expenseBatchResult.ErrorMessage)
                            ' Appended to the same combined result as the invoice batch, so
                            ' messages from all categories end up in one string.
                            batchUpdateResult.ErrorMessage &= If(expenseBatchResult.ErrorMessage Is Nothing, "", expenseBatchResult.ErrorMessage)
                            batchUpdateResult.WarningMessage &= If(expenseBatchResult.WarningMessage Is Nothing, "", expenseBatchResult.WarningMessage)
                            batchUpdateResult.ProcessedBatchIDs &= If(expenseBatchResult.ProcessedBatchIDs Is Nothing, "", expenseBatchResult.ProcessedBatchIDs)
                            If expenseBatchResult.IsError Then
                                bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch,  Please validate your data has exported to MYOB,  If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & expenseBatchResult.ErrorMessage)
                            Else
                                bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                            End If
                        End If

                        If purchaseRecIDs.Count > 0 Then
                            logger.Info("Update Batch starts. Update Batch on VelriRen Server")
                            ' Same update call, this time with the purchase record IDs.
                            Dim purchaseBatchResult As CW.IWebRequestResult = requestEngine.UpdateBatch("Other", BLL.Constants.VelriRenWebRequestParameter.GLBatchID, chkIncludeInvoices.Checked, chkIncludeExpenses.Checked, chkIncludeInventory.Checked, purchaseRecIDs)
                            logger.InfoFormat("Update Batch Finish. {0}", purchaseBatchResult.ErrorMessage)
                            ' Appended to the same combined result, after any invoice and expense
                            ' messages.
                            batchUpdateResult.ErrorMessage &= If(purchaseBatchResult.ErrorMessage Is Nothing, "", purchaseBatchResult.ErrorMessage)
                            batchUpdateResult.WarningMessage &= If(purchaseBatchResult.WarningMessage Is Nothing, "", purchaseBatchResult.WarningMessage)
                            batchUpdateResult.ProcessedBatchIDs &= If(purchaseBatchResult.ProcessedBatchIDs Is Nothing, "", purchaseBatchResult.ProcessedBatchIDs)
                            If purchaseBatchResult.IsError Then
                                bgwExportToMYOB.ReportProgress(100, "An error has occured while updating your Velriren batch,  Please validate your data has exported to MYOB,  If all has exporte correctly but when retrieving data again the same items still exist, please check out our support article http://support.example/a/solutions/articles/225790 " & purchaseBatchResult.ErrorMessage)
                            Else
                                bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                            End If
                        End If
                    End If

                    ' Runs before BuildTransactionErrors further down, so any error marking from
                    ' this run is applied on top of the reset.
                    ResetErrorRowToSuccess(_ApplicationImageList)
                    Dim myobResult As MYOBLive.ExportResult = _oMyobResult
                    ' Summary figures come from the result just exported, not from the grid
                    ' counters above.
                    Dim summary As ExportSummaryAmounts = CalculateTotalAmountsExportedMyobLive(myobResult)
                    sb.Append("Batch Number:<font color=""green"">" & _CurrentBatch.GLExportInfo.GLBatchID.ToString() & "</font><br /><br />")
                    sb.Append("+++++++++ Invoices +++++++++<br />")
                    sb.Append("Successful :" & Convert.ToString(summary.InvoiceNumberOfSuccess) & " document(s)<br />")
                    ' Totals are formatted with two decimal places.
                    sb.Append("Total: " & FormatToCurrency(summary.InvoiceTotalAmountSuccess, 2) & "<br />")
                    sb.Append("Failed :" & Convert.ToString(summary.InvoiceNumberOfFail) & " document(s)<br />")
                    sb.Append("Total: " & FormatToCurrency(summary.InvoiceTotalAmountFail, 2) & "<br />")
                    sb.Append("+++++++++ Expenses +++++++++<br />")
                    sb.Append("Successful :" & Convert.ToString(summary.ExpenseNumberOfSuccess) & " document(s)<br />")
                    sb.Append("Total: " & FormatToCurrency(summary.ExpenseTotalAmountSuccess, 2) & "<br />")
                    sb.Append("Failed :" & Convert.ToString(summary.ExpenseNumberOfFail) & " document(s)<br />")
                    sb.Append("Total: " & FormatToCurrency(summary.ExpenseTotalAmountFail, 2) & "<br />")
                    sb.Append("+++++++++ Inventory +++++++++<br />")
                    sb.Append("Successful :" & Convert.ToString(summary.PurchaseNumberOfSuccess) & " document(s)<br />")
                    sb.Append("Total: " & FormatToCurrency(summary.PurchaseTotalAmountSuccess, 2) & "<br />")
                    sb.Append("Failed :" & Convert.ToString(summary.PurchaseNumberOfFail) & " document(s)<br />")
                    sb.Append("Total: " & FormatToCurrency(summary.PurchaseTotalAmountFail, 2) & "<br />")

                    ' Lists each error record as table name, reference and formatted errors, then
                    ' marks those transactions in the grids.
                    If myobResult.ErrorRecords.Count > 0 Then
                        logger.InfoFormat("Myob returned {0} error records.", myobResult.ErrorRecords.Count)
                        sb.Append("<br /><br />Myob returned " & CStr(myobResult.ErrorRecords.Count) & " error records <br />")
                        For Each item As MYOBLive.ExportResultItem In myobResult.ErrorRecords
                            sb.Append("<font size=""1"" color=""red""> " & item.TableName & "-" & item.ReferenceNumber & "-" & item.FormattedErrors & "</font><br />")
                        Next
                        BuildTransactionErrors(myobResult, _ApplicationImageList)
                        ' For example, 3 error records give "3 errors were encountered exporting
                        ' to MYOB." followed by a new line and the review prompt.
                        Dim errorSummary As String = String.Format("{0} errors were encountered exporting to MYOB.{1}Please review any transactions highlighted in red.", myobResult.ErrorRecords.Count.ToString(), Environment.NewLine)
                        sb.Append("<font color=""red"">" & errorSummary & "</font><BR/>")
                        pgbProgress.Text = errorSummary
                    End If

                    ' Warns in the report that the export went through but the batch update
                    ' failed, so the same transactions may be offered again.
                    If batchUpdateResult IsNot Nothing AndAlso batchUpdateResult.IsError Then
                        sb.Append(String.Format("Your MYOB file was updated, HOWEVER there was an error creating batch #{1} in VelriRen.{0}{0}VelriRen returned the following error: {2}{0}{0}Please be advised that as a result of this some transactions may still appear as not exported when they actually have. Please review if these transactions appear in your MYOB file to avoid duplication of information.", Environment.NewLine, _CurrentBatch.GLExportInfo.GLBatchID.ToString(), batchUpdateResult.ErrorMessage))
                    End If
                Catch configEx As BLL.ConfigurationException
                    logger.Error("Export to MYOB failed.", configEx)
                    sb.Append("<br /><font color=""red"">Export to MYOB failed: " & configEx.Message & "</font><br />")
                End Try
            Else
                ' Reached when no row counted as valid, so no export or batch update happens.
                sb.Append("<br/><br/><font color=""red"">Unable to export to MYOB because there is no VelriRen data being exported or Errors.</font> <br />" & Environment.NewLine)
            End If

            sb.Append("   </p>")
            sb.Append("   </body>")
            sb.Append("   </html>")
            ' Stored for mnuLastRunDetails_Click to show later.
            _HTMLLog = sb.ToString()
            ' The email is sent only when the timer email option is set; the string returned by
            ' SendOutEmail is written to the log.
            If config.TimerEmailCheck Then
                logger.InfoFormat(BLL.Helper.SendOutEmail(config, "Integration tool Auto run", sb.ToString()))
            End If
            ' The running flag is cleared on both the normal path and the exception path, so the
            ' next tick can start a run.
            _IsExportRunning = False
        Catch ex As Exception
            ' An unhandled failure leaves _HTMLLog holding the previous run's report and sends no
            ' email.
            logger.Error("AUTO Import failed.", ex)
            pgbProgress.Text = "Auto run failed: " & ex.Message
            _IsExportRunning = False
        End Try
        ' Runs after either path of the Try, including the early exit taken when a run is already
        ' in progress.
        Me.UseWaitCursor = False
        EnableRetrieveDataControls(True)
    End Sub

    ''' <summary>
    ''' This method switches the auto run timer on and off
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnTimer_Click(sender As Object, e As EventArgs) Handles btnTimer.Click
        ' The interval is reread on each click, so a changed setting applies the next time the
        ' timer is switched.
        Dim config As BLL.Configuration = BLL.Helper.LoadConfiguration(_configname, "")
        ' The setting is in minutes; for example, 15 becomes 900000 milliseconds.
        Me.tmrAutoRun.Interval = config.TimerRunInterval * 60000
        Me.tmrAutoRun.Enabled = Not Me.tmrAutoRun.Enabled
        ' The flashing timer always follows the main timer, so the button flashes only while auto
        ' run is on.
        Me.tmrAutoRunFlash.Enabled = Me.tmrAutoRun.Enabled
    End Sub

    ''' <summary>
    ''' This method just flashes the auto run timer button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrAutoRunFlash_Tick(sender As Object, e As EventArgs) Handles tmrAutoRunFlash.Tick
        ' Each tick flips the colour, alternating the button between light green and transparent.
        If _TimerStateRun Then
            Me.btnTimer.BackColor = Color.Transparent
        Else
            Me.btnTimer.BackColor = Color.LightGreen
        End If
        ' The flag holds the flash phase only; it has no effect on the auto run itself.
        _TimerStateRun = Not _TimerStateRun
    End Sub

    ''' <summary>
    ''' Helper method to display the form again
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuDisplayForm_Click(sender As Object, e As EventArgs) Handles mnuDisplayForm.Click
        ' Toggles visibility and sets the menu text to the action the next click will perform.
        If Me.Visible Then
            Me.mnuDisplayForm.Text = "Show Tool"
            Me.Visible = Not Me.Visible
        Else
            Me.mnuDisplayForm.Text = "Hide Tool"
            Me.Visible = Not Me.Visible
        End If
    End Sub

    ''' <summary>
    ''' This method displays the html version of the last run log
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuLastRunDetails_Click(sender As Object, e As EventArgs) Handles mnuLastRunDetails.Click
        ' Nothing is shown until a run has completed and stored its report.
        If _HTMLLog <> "" Then
            ' The dialog is modal and is disposed when it closes.
            Using frm As New frmDisplayHTMLMessage("Last Run Log", _HTMLLog)
                frm.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' This method is used for showing the open log dialog
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mnuOpenLog_Click(sender As Object, e As EventArgs) Handles mnuOpenLog.Click
        ' An exception thrown by GetLogfile is not caught here, so it leaves this handler.
        Dim mylogfile As IO.FileInfo = GetLogfile()
        Dim info As New ProcessStartInfo(mylogfile.FullName)
        ' Shell execute opens the log file with whichever application is associated with its
        ' extension.
        info.UseShellExecute = True
        Process.Start(info)
    End Sub

    ''' <summary>
    ''' Find and return the fileinfo for the log file.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLogfile() As System.IO.FileInfo

        ' Searches the appenders of the default log4net repository rather than those of a named
        ' logger.
        Dim r As log4net.Repository.ILoggerRepository = log4net.LogManager.GetRepository()
        For Each a As log4net.Appender.IAppender In r.GetAppenders()
            ' Both conditions must hold: the appender must be a FileAppender, and its name must
            ' match "FileAppender" with case ignored. The first match is returned.
            If TypeOf a Is log4net.Appender.FileAppender AndAlso String.Equals(a.Name, "FileAppender", StringComparison.CurrentCultureIgnoreCase) Then
                Return New FileInfo(DirectCast(a, log4net.Appender.FileAppender).File)
            End If
        Next

        ' Reached when no appender matches, including when the repository has no appenders at all.
        Throw New ApplicationException("Unable to find FileAppender logger.")
    End Function

    Private Sub cmsExportButton_Opening(sender As Object, e As CancelEventArgs)

    End Sub
End Class
