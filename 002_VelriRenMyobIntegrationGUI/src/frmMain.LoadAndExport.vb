Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.BLL.Helper
Imports VelriRen.MyobIntegration.WebRequests
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy
Imports Cyvorix.Framework.LicenseValidator
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports log4net

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Imports Cyvorix.Framework.MyobDb.Connection
Imports Cyvorix.Framework.MyobDb.Common

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Keep track if Export button is clicked from Export As dialog.
    ' Invoice number record summary
    ' Invoice total amount record summary
    ' Expense number record summary
    ' Expense total amount record summary
    ' Purchase number record summary
    ' Purchase total amount record summary

    ' To check whether data population is caused by ComboBox value changes

#Region "Form Level Events"

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Helper.Configuration.ExportInvoiceAs = Convert.ToString(cboInvoiceExportOptions.Value)
        Helper.Configuration.ExportExpenseAs = Convert.ToString(cboExpenseExportOptions.Value)
        Helper.Configuration.ExportInventoryAS = Convert.ToString(cboPurchaseExportOptions.Value)

        Helper.Configuration.IsIncludeInvoice = chkIncludeInvoices.Checked
        Helper.Configuration.IsIncludeExpense = chkIncludeExpenses.Checked
        Helper.Configuration.IsIncludeInventory = chkIncludeInventory.Checked

        ' MinValue means no payment export completed in this session. The previously saved To date
        ' is then kept rather than cleared.
        If _LastInvoiceUpdateDateTo <> DateTime.MinValue Then
            Helper.Configuration.InvoiceUpdateDateTo = _LastInvoiceUpdateDateTo
        End If

        ' Saved only after all combo, checkbox and date values have been copied, so a single write
        ' holds them all.
        Helper.SaveConfiguration(Helper.Configuration)
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The window title carries the running assembly version.
        Me.Text = String.Format("Velriren Integration for MYOB - v{0}", My.Application.Info.Version.ToString())

        BuildImageList()

        ' Payment terms will be retrieved once and stored in configuration so that only this point of access will be made 
        ' when application is loaded, If this point causes longer application startup process then move this point to under Post web service action 
        ' on application start
        ' To check whether data population is caused by ComboBox value changes
        _FormPopulating = True
        PopulateInvoiceExportOption()
        PopulateExportSales()
        'Set License Warning
        SetMyobLicenseWarning()

        ' Initialize data values
        chkIncludeInvoices.Checked = Helper.Configuration.IsIncludeInvoice
        chkIncludeExpenses.Checked = Helper.Configuration.IsIncludeExpense
        chkIncludeInventory.Checked = Helper.Configuration.IsIncludeInventory

        ' Populate Payment Terms
        If chkIncludeInvoices.Checked AndAlso Helper.Configuration.IsUsePaymentTerm Then
            Helper.Configuration.PaymentTermLists = Helper.ReadPaymentTermsFromConfig()
        Else
            Helper.Configuration.PaymentTermLists = Nothing
        End If

        ' From date must be one day after the last export
        If Helper.Configuration.InvoiceUpdateDateTo = DateTime.MinValue Then
            dteInvoiceDateFrom.Value = DateTime.Today
        Else
            ' Starts one day after the last saved To date, so a saved To date of day N gives a
            ' From date of day N+1. With nothing saved it starts today.
            dteInvoiceDateFrom.Value = Helper.Configuration.InvoiceUpdateDateTo.AddDays(1)
        End If

        ' The To Date cannot be before the From Date. 
        If dteInvoiceDateFrom.DateTime >= DateTime.Today Then
            ' The To date is never earlier than the From date. A From date of today or later gives
            ' a one-day range; an earlier From date runs up to today.
            dteInvoiceDateTo.Value = dteInvoiceDateFrom.DateTime
        Else
            dteInvoiceDateTo.Value = DateTime.Today
        End If


        ' If this is changed to retrieve data to import from C/W to MYOB, disable controls
        ' until the process is completed. 
        Me.UseWaitCursor = True
        ' Controls stay disabled and the wait cursor stays on until the retrieval worker finishes.
        EnableRetrieveDataControls(False)

        'disable customer payment
        _IsCalledFromInvoiceExportAs = True
        _IsCalledFromExpenseExportAs = True
        _IsCalledFromInventoryExportAs = True

        ' Default -Select-
        cboModule.SelectedIndex = 0

        ' The thru date defaults to today on every load; it is not restored from configuration.
        dteThruDate.DateTime = DateTime.Today

        'Check for application updates
        CheckForUpdates()

        ' Try to retrieve from remote server instead of locally
        RetrieveData()

        ' To check whether data population is caused by ComboBox value changes
        _FormPopulating = False

        ' Called last, after the populating flag is cleared and every initial value is in place.
        AddEventHandlerForDDL()
    End Sub

#End Region

#Region "Button Event"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click


        ' If this is changed to retrieve data to import from C/W to MYOB, disable controls
        ' until the process is completed. 
        Me.UseWaitCursor = True
        EnableRetrieveDataControls(False)

        'disable customer payment
        _IsCalledFromInvoiceExportAs = True
        _IsCalledFromExpenseExportAs = True
        _IsCalledFromInventoryExportAs = True

        ' RetrieveData starts nothing while the worker for the current mode is still busy.
        ' Repeated clicks therefore never run two retrievals at once.
        RetrieveData()
    End Sub

    Private Sub cboExportSales_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExportSales.ValueChanged, cboExportExpenses.ValueChanged, cboExportPurchases.ValueChanged
        ' One handler serves all three combos, so a change to any of them rewrites the
        ' configuration file.
        UpdateConfigFile()
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Using frm As New frmAbout
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnVersion_Click(sender As Object, e As EventArgs) Handles btnVersion.Click
        Using frm As New frmVersionHistory
            frm.ShowDialog()
        End Using
    End Sub

#End Region

#Region "Grid Event"

#Region "Retrieve Data From CW"

    Private Sub grdInvoices_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInvoices.ClickCellButton
        If e.Cell.Column.Key = "btnExportStatus" Then
            ' Grab the row of data
            Dim r As DataRowView = CType(grdInvoices.ActiveRow.ListObject, DataRowView)
            Dim bll As PSAInvoice.TransactionRow = CType(r.Row, PSAInvoice.TransactionRow)

            ' Rows with an empty error message ignore the click; only failed rows open the error
            ' dialog.
            If bll.ErrorMessage <> String.Empty Then
                Dim errView As New frmDisplayErrorMessage(bll.DocumentNumber, bll.ErrorMessage)
                errView.Text = "Invoice No." & bll.DocumentNumber & " " & errView.Text
                errView.ShowDialog()
            End If
        End If
    End Sub

    Private Sub grdExpenses_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdExpenses.ClickCellButton
        If e.Cell.Column.Key = "btnExportStatus" Then
            ' Grab the row of data
            Dim r As DataRowView = CType(grdExpenses.ActiveRow.ListObject, DataRowView)
            Dim bll As PSAExpense.ExpenseTransactionRow = CType(r.Row, PSAExpense.ExpenseTransactionRow)

            ' Rows with an empty error message ignore the click; only failed rows open the error
            ' dialog.
            If bll.ErrorMessage <> String.Empty Then
                Dim errView As New frmDisplayErrorMessage(bll.DocumentNumber, bll.ErrorMessage)
                errView.Text = "Expense No." & bll.DocumentNumber & " " & errView.Text
                errView.ShowDialog()
            End If
        End If
    End Sub

    Private Sub grdInventory_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInventory.ClickCellButton
        If e.Cell.Column.Key = "btnExportStatus" Then
            ' Grab the row of data
            Dim r As DataRowView = CType(grdInventory.ActiveRow.ListObject, DataRowView)
            Dim bll As PSAInventory.PurchaseTransactionRow = CType(r.Row, PSAInventory.PurchaseTransactionRow)

            ' Rows with an empty error message ignore the click; only failed rows open the error
            ' dialog.
            If bll.ErrorMessage <> String.Empty Then
                Dim errView As New frmDisplayErrorMessage(bll.DocumentNumber, bll.ErrorMessage)
                errView.Text = "PO No." & bll.DocumentNumber & " " & errView.Text
                errView.ShowDialog()
            End If
        End If
    End Sub

#End Region

#Region "Retrieve Data From MYOB"

    Private Sub grdInvoicePayments_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdInvoicePayments.ClickCellButton
        If e.Cell.Column.Key = "btnExportStatus" Then
            ' Grab the row of data
            Dim r As DataRowView = CType(grdInvoicePayments.ActiveRow.ListObject, DataRowView)
            Dim invoiceRecord As Invoice.InvoiceRow = CType(r.Row, Invoice.InvoiceRow)
            ' An empty message means the payment row has no error, so the click does nothing.
            Select Case invoiceRecord.ErrorMessage
                Case String.Empty
                Case Else
                    Dim errView As New frmDisplayErrorMessage(invoiceRecord.InvoiceNumber, invoiceRecord.ErrorMessage)
                    errView.Text = "Invoice No." & invoiceRecord.InvoiceNumber & " " & errView.Text
                    errView.ShowDialog()
            End Select
        End If
    End Sub

#End Region

#End Region

#Region "Background Worker"

#Region "Retrieve Data From CW - Import From CW to MYOB"

    Private Sub bgwExportToMYOB_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwExportToMYOB.DoWork
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        log.InfoFormat("Export Data to Myob starts.")

        Dim config As Configuration = Helper.Configuration
        Dim connectionProperties As MyobFileConnectionProperties = Helper.GetMyobConnectionPropertiesFromConfiguration(config)
        Using em As New MyobFileConnection(connectionProperties)
            Try
                em.Open()

                ' Missing configuration values abort here. The exception is passed on to the
                ' completion handler, which shows it instead of a summary, and no batch is
                ' updated.
                If Not CheckExistConfigurationVariables(em) Then
                    Throw New ConfigurationException
                End If

                ' Export transactions to MYOB
                Dim exclusions As ExportExclusions = New ExportExclusions

                ' The progress stages are 0 and 10 while exclusions are read, 95 for the batch
                ' update and 100 at the end. The export call runs between 10 and 95.
                Me.bgwExportToMYOB.ReportProgress(0, "Retrieving Data...")

                exclusions.Invoices = GetExcludedInvoiceRecord()
                exclusions.Expenses = GetExcludedExpenseRecord()
                exclusions.Purchases = GetExcludedPurchaseRecord()

                Me.bgwExportToMYOB.ReportProgress(10, "Retrieving Data...")

                Dim export As New MyobExport(config)

                ' Stays Nothing if a configuration or data exception is caught, which leaves
                ' e.Result unset.
                Dim r As frmMain.ExportToMYOBResult = Nothing
                Dim myobResult As MyobResultObject

                'Keep myob result object in a different var so we can hang onto it
                'Set the result on the BW

                myobResult = export.ExportToMyob(_CurrentBatch, exclusions, em, bgwExportToMYOB, CInt(cboInvoiceExportOptions.Value), CInt(cboExpenseExportOptions.Value), CInt(cboPurchaseExportOptions.Value))
                Me.bgwExportToMYOB.ReportProgress(95, "Updating Batch...")

                Dim batchUpdateResult As IWebRequestResult = Nothing

                ' The batch is updated only when at least one record reached the accounting file.
                ' Otherwise batchUpdateResult stays Nothing and no batch warning is shown.
                If myobResult.SuccessRecords.Count > 0 Then
                    log.InfoFormat("Export to MYOB success {0} records", myobResult.SuccessRecords.Count)

                    Dim gLEntryRecIDs As New List(Of String)
                    GetGLEntryRecID(myobResult, gLEntryRecIDs)

                    Dim myobWebRequestSettings As WebRequestSettings = Helper.GetWebRequestSettingsFromConfiguration()
                    Dim myobWebRequestEngine As New WebRequestEngine(myobWebRequestSettings)

                    myobWebRequestEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
                    myobWebRequestEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")

                    'Get client token
                    Dim myobClientToken As ClientToken = myobWebRequestEngine.GetClientToken(myobWebRequestSettings)

                    ' A token is requested even when no GL entry IDs were collected, but the batch
                    ' update itself needs at least one ID.
                    If gLEntryRecIDs.Count > 0 Then
                        log.Info("Update Batch starts.")

                        batchUpdateResult = myobWebRequestEngine.UpdateBatch("Other", _
                                                                          Constants.VelriRenWebRequestParameter.GLBatchID, _
                                                                          Me.chkIncludeInvoices.Checked, _
                                                                          Me.chkIncludeExpenses.Checked, _
                                                                          Me.chkIncludeInventory.Checked, _
                                                                          gLEntryRecIDs, _
                                                                          myobClientToken, _
                                                                          myobWebRequestSettings)

                        log.InfoFormat("Update Batch Finish. {0}", batchUpdateResult.ErrorMessage)

                        ' A failed batch update still moves the bar to 100, with the error text in
                        ' place of the completion message.
                        If batchUpdateResult.IsError Then
                            Me.bgwExportToMYOB.ReportProgress(100, batchUpdateResult.ErrorMessage)
                        Else
                            Me.bgwExportToMYOB.ReportProgress(100, "Updating Batch is completed...")
                        End If
                    End If
                End If

                r = New frmMain.ExportToMYOBResult
                r.MYOBResult = myobResult
                r.BatchUpdateResult = batchUpdateResult

                e.Result = r

            Catch ex As ConfigurationException
                Throw
            Catch ex As MyobDataException
                Throw
            Finally
                ' Closing here runs on success and on caught exceptions alike. The Using block
                ' then disposes the connection.
                If Not IsNothing(em) Then
                    If em.State = Data.ConnectionState.Open Then
                        em.Close()
                    End If
                End If
            End Try
        End Using
    End Sub

    Private Sub bgwExportToMYOB_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwExportToMYOB.ProgressChanged
        Dim userState As String = CType(e.UserState, String)

        ' Set the value of the progress bar to the current 
        ' percentage complete.
        Me.pgbProgress.Value = e.ProgressPercentage
        ' Display the percentage complete (0-100%) in the progress bar.
        Me.pgbProgress.Text = e.ProgressPercentage & "% " & userState
    End Sub

    Private Sub bgwExportToMYOB_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwExportToMYOB.RunWorkerCompleted
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")


        EnableExportControls(True)
        ' The handler is detached before the proxy reference is dropped, so the proxy keeps no
        ' link to this form.
        RemoveHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
        _ProgressProxy = Nothing

        ' An exception thrown in DoWork ends here with a dialog. Summary, batch warning and grid
        ' updates are all skipped.
        If e.Error IsNot Nothing Then
            Me.UseWaitCursor = False
            If TypeOf e.Error Is LicenseException Then
                ErrorDialog.Show(Me, e.Error, "License Invalid", ErrorDialogButtons.OKOnly, True)
            Else
                ErrorDialog.Show(Me, e.Error, "An Error Has Occurred", ErrorDialogButtons.OKOnly, True)
            End If
            Exit Sub
        End If

        If e.Result IsNot Nothing Then
            Dim resultView As frmExportToMYOBResult
            Dim r As frmMain.ExportToMYOBResult = CType(e.Result, frmMain.ExportToMYOBResult)
            Dim myobResult As MyobResultObject = r.MYOBResult

            ' All rows are reset before errors are marked again, so red rows from an earlier run
            ' do not carry over.
            ResetErrorRowToSuccess(_ApplicationImageList)

            SetTabState(myobResult)
            ' Fills the count and amount fields that the summary dialog reads below, so it must
            ' run first.
            CalculateTotalAmountsExported(myobResult)

            If myobResult.Errors.Count > 0 Then
                log.InfoFormat("Myob returned {0} error records.", myobResult.Errors.Count)
                BuildTransactionErrors(myobResult, _ApplicationImageList)

                Dim errorMsg As String = String.Format("{0} errors were encountered exporting to MYOB.{1}Please review any transactions highlighted in red.", myobResult.Errors.Count.ToString(), Environment.NewLine)
                pgbProgress.Text = errorMsg
            End If

            ' Unable to View or Print Export Summary  
            resultView = New frmExportToMYOBResult
            ' The summary needs _CurrentBatch and its GLExportInfo to be set whenever an export
            ' result exists.
            resultView.setFormData(_CurrentBatch.GLExportInfo.GLBatchID.ToString(), _InvoiceNumberOfSuccess, _
                                   _InvoiceNumberOfFail, FormatToCurrency(_InvoiceTotalAmountSuccess, 2), _
                                   FormatToCurrency(_InvoiceTotalAmountFail, 2), _ExpenseNumberOfSuccess, _
                                   _ExpenseNumberOfFail, FormatToCurrency(_ExpenseTotalAmountSuccess, 2), _
                                   FormatToCurrency(_ExpenseTotalAmountFail, 2), _PurchaseNumberOfSuccess, _
                                   _PurchaseNumberOfFail, FormatToCurrency(_PurchaseTotalAmountSuccess, 2), _
                                   FormatToCurrency(_PurchaseTotalAmountFail, 2), _
                                   chkIncludeInvoices.Checked, chkIncludeExpenses.Checked, chkIncludeInventory.Checked)
            resultView.ShowDialog()

            Dim response As IWebRequestResult = r.BatchUpdateResult
            If response IsNot Nothing Then
                If response.IsError Then
                    ' The accounting file already holds these records; only the batch update
                    ' failed. Rows may still look unexported, and sending them again would
                    ' duplicate them.
                    MessageBox.Show(String.Format("Your MYOB file was updated, HOWEVER there was an error creating batch #{1} in VelriRen.{0}{0}VelriRen returned the following error: {2}{0}{0}Please be advised that as a result of this some transactions may still appear as not exported when they actually have. Please review if these transactions appear in your MYOB file to avoid duplication of information.", Environment.NewLine, _CurrentBatch.GLExportInfo.GLBatchID.ToString(), response.ErrorMessage), "Error Updating the Batch in VelriRen", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            'PERFORMANCE OPTIMISATION 
            ' - Remove the export successful record from the grid 
            ' - Disable export of successful record
            DisableSuccessExportGridRow()
        End If

        Me.UseWaitCursor = False

        'PERFORMANCE OPTIMISATION 
        ' - Enable export all & export individual button
        EnableExportControls(True)
        ' Runs whether or not a result came back, so totals are refreshed even after an aborted
        ' export.
        UpdateTotalAmountExport()
        log.InfoFormat("Export Data to Myob finish.")
    End Sub

#End Region

#Region "Retrieve Data From MYOB - Import From MYOB To CW"

    Private Sub bgwExportToCW_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwExportToCW.DoWork
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        log.InfoFormat("Export Data to Velriren starts.")

        Dim myobWebRequestSettings As WebRequestSettings = Helper.GetWebRequestSettingsFromConfiguration()

        Dim myobWebRequestEngine As New WebRequestEngine(myobWebRequestSettings)
        myobWebRequestEngine.LoggerCore = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        myobWebRequestEngine.LoggerWriteXMLData = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.WriteXMLData")

        myobWebRequestEngine.LoggerCore.Info("UpdateInvoicePaidAmount starts.")

        Dim myobClientToken As ClientToken = myobWebRequestEngine.GetClientToken(myobWebRequestSettings)

        ' Query to filter updating invoice payment's list before retrieving the data into grid
        Dim excludedInvoicePayment As List(Of Invoice.InvoiceRow) = GetExcludedInvoicePaymentRecord()

        Dim filteredInvoiceExportItem As New List(Of MyobImport.InvoiceExportItem)

        'Create a list of Invoice that is excludes from payment update
        For Each invoiceRow As Invoice.InvoiceRow In _MYOBInvoices._Invoice.Rows
            ' Matching is by InvoiceNumber as Object, so Contains uses Object.Equals and a number
            ' matches only a value of the same type. Excluded invoices get no item, so they are
            ' neither sent nor shown in the result.
            If Not excludedInvoicePayment.Select(Function(f) CObj(f.InvoiceNumber)).ToList.Contains(invoiceRow.InvoiceNumber) Then
                Dim invoiceExportItem As New MyobImport.InvoiceExportItem
                invoiceExportItem.InvoiceRow = invoiceRow
                filteredInvoiceExportItem.Add(invoiceExportItem)
            End If
        Next

        ' Assign value for totalTask
        Dim totalTask As Integer = filteredInvoiceExportItem.Count

        ' Assign value for percentage complete and completedTask
        Dim percentageComplete As Integer = 0
        Dim completedTask As Integer = 0

        ' Progress is floor(completed * 100 / total). With 3 items it reports 33, 66 and 100. With
        ' no items the loop never runs, so total is never used as a divisor.
        For Each invoiceExportItem As MyobImport.InvoiceExportItem In filteredInvoiceExportItem
            ' Every time the for loop processes one item, increment the count.
            completedTask += 1

            ' Every time the for loop processes one item, formula to calculate and report to progress bar.
            percentageComplete = System.Convert.ToInt32(Math.Floor((completedTask * 100) / totalTask))

            ' Report the progress of the asynchronous operation so the UI updates
            Me.bgwExportToCW.ReportProgress(percentageComplete, "Updating invoice payments...")

            ' Get Invoice Number
            Dim invoiceNumber As String = RemoveLeadingZeroes(invoiceExportItem.InvoiceRow.InvoiceNumber)

            ' Get Total Payment
            Dim totalPayment As Decimal = Convert.ToDecimal(invoiceExportItem.InvoiceRow.TotalToApply)

            ' Get Payment Date received from MYOB
            Dim paymentDate As Date = invoiceExportItem.InvoiceRow.LastPaymentDate

            myobWebRequestEngine.LoggerCore.InfoFormat("Updating paid amount for invoice # {0}.", invoiceNumber)

            ' A failure on one invoice is recorded on its own item and the loop goes on. The
            ' remaining invoices are still sent, and the caller sees the failures only through the
            ' returned list.
            Try
                ' Update Invoices/Payments in VelriRen
                myobWebRequestEngine.UpdateInvoicePaidAmount(invoiceNumber, totalPayment, paymentDate, myobClientToken, myobWebRequestSettings)

            Catch ex As Exception
                ' Due to our numerous sub-calls, all exceptions should be handled where they can be and passed through
                ' back up the caller chain until they are consumed by an exception handling action.
                invoiceExportItem.FailedExport = True
                ' FailedExport and ErrorMessage drive the error count, the red rows and the error
                ' dialog for that grid row.
                invoiceExportItem.ErrorMessage = ex.Message
                invoiceExportItem.ExportException = ex

                ' We're purposely not showing any exceptions that occur here, because that would be an annoying UX
            End Try

        Next
        ' Reports 100 even when no invoice was sent, so the bar always ends full.
        Me.bgwExportToCW.ReportProgress(100, "Updating invoice payments...")
        myobWebRequestEngine.LoggerCore.Info("UpdateInvoicePaidAmount Finish.")

        ' Every filtered item is returned, failed or not, so the completion handler can reset and
        ' re-mark each row.
        e.Result = filteredInvoiceExportItem
    End Sub

    Private Sub bgwExportToCW_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwExportToCW.ProgressChanged
        Dim userState As String = CType(e.UserState, String)

        ' Set the value of the progress bar to the current 
        ' percentage complete.
        Me.pgbProgress.Value = e.ProgressPercentage
        ' Display the percentage complete (0-100%) in the progress bar.
        Me.pgbProgress.Text = e.ProgressPercentage & "% " & userState
    End Sub

    Private Sub bgwExportToCW_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwExportToCW.RunWorkerCompleted
        Dim log As ILog = LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        EnableExportControls(True)
        RemoveHandler _ProgressProxy.ProgressUpdate, AddressOf ProgressHandler
        _ProgressProxy = Nothing

        If e.Error IsNot Nothing Then
            Me.UseWaitCursor = False
            If TypeOf e.Error Is LicenseException Then
                ErrorDialog.Show(Me, e.Error, "License Invalid", ErrorDialogButtons.OKOnly, True)
            Else
                ErrorDialog.Show(Me, e.Error, "An Error Has Occurred", ErrorDialogButtons.OKOnly, True)
            End If
            Exit Sub
        End If

        If e.Result IsNot Nothing Then
            Dim myobItems As List(Of MyobImport.InvoiceExportItem) = CType(e.Result, List(Of MyobImport.InvoiceExportItem))

            ResetErrorRowToSuccess(_ApplicationImageList)
            SetTabState(myobItems)

            ' Failures come only from FailedExport, which is set when the service call for that
            ' invoice threw.
            Dim errorCount As Integer = myobItems.Where(Function(i) i.FailedExport = True).Select(Function(x) x).Count

            If errorCount > 0 Then
                log.InfoFormat("VelriRen returned {0} error records.", errorCount)
                BuildTransactionErrors(myobItems, _ApplicationImageList)
                Dim errorMsg As String = String.Format("{0} errors were encountered exporting to VelriRen.{1}Please review any transactions highlighted in red.", errorCount.ToString(), Environment.NewLine)
                MessageBox.Show(errorMsg, "Export To VelriRen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                pgbProgress.Text = errorMsg
            Else
                MessageBox.Show(String.Format("Export to VelriRen completed successfully."), "Export To VelriRen", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            'PERFORMANCE OPTIMISATION 
            ' - Remove the export successful record from the grid 
            ' - Disable export of successful record
            DisableSuccessExportGridRow()
        End If

        Me.UseWaitCursor = False
        'PERFORMANCE OPTIMISATION 
        ' - Enable export all & export individual button
        EnableExportControls(True)
        log.InfoFormat("Export Data to VelriRen finish.")

        ' Set only after a payment export completes without error and with no failed invoice. An
        ' error returns earlier, so a
        ' failed run leaves the saved date unchanged. On close this value is saved, and the next
        ' load starts the From date one day after it.
        If e.Result Is Nothing OrElse Not CType(e.Result, List(Of MyobImport.InvoiceExportItem)).Any(Function(i) i.FailedExport) Then
            _LastInvoiceUpdateDateTo = dteInvoiceDateTo.DateTime
        End If
    End Sub

#End Region

#End Region


    Private Sub RetrieveData()
        ' Only these two modes start a worker; any other mode retrieves nothing.
        Select Case _ScreenMode
            Case Is = ScreenModeEnum.VelrirenToMYOB
                If Not bgwRetrieveDataFromCW.IsBusy Then
                    bgwRetrieveDataFromCW.RunWorkerAsync()
                End If
            Case Is = ScreenModeEnum.MYOBToVelriren
                If Not bgwRetrieveDataFromMYOB.IsBusy Then
                    bgwRetrieveDataFromMYOB.RunWorkerAsync()
                End If
        End Select
    End Sub

End Class
