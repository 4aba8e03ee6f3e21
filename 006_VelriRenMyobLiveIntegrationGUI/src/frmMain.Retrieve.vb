' Loads transaction data on two background workers and shows the results in the form's grids, then
' reports which grid rows the user has excluded. The first worker returns either a Batch or the
' exception it caught as its result. Its completion handler turns a Batch into menu counts, a tray
' balloon, three rebound grids and the shared _CurrentBatch field. The second worker loads the
' configuration, prepares the company file and any cloud token, and retrieves invoices for the
' chosen date range. It keeps the run log and invoices in fields, and its completion handler binds
' them to the payments grid. The GetExcluded functions read the current grid rows and their
' Exclude cells, so they only reflect data after a retrieve has bound the grids.
Option Explicit On
Option Strict On
Imports VelriRen.MyobLiveIntegration
Imports VelriRen.MyobLiveIntegration.CW
Imports VelriRen.MyobLiveIntegration.BLL

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Attributes"

    ''' <summary>
    ''' PresentDataFromCW sets this icon's balloon to the record counts and failing categories after
    ''' each retrieve completes.
    ''' </summary>
    Private WithEvents Tray As System.Windows.Forms.NotifyIcon

    ''' <summary>
    ''' PresentDataFromCW rewrites this item's text with the local time of the latest completed
    ''' retrieve.
    ''' </summary>
    Private WithEvents mnuLastRunDetails As System.Windows.Forms.ToolStripMenuItem

#End Region


#Region " Private Methods "


    ''' <summary>
    ''' Runs on the UI thread from the worker's completion handler. It summarises the batch, rebinds
    ''' the three grids and only then stores the batch and applies result formatting. Each count
    ''' comes from the first table of its dataset, not from the child detail tables.
    ''' </summary>
    Private Sub PresentDataFromCW(ByVal result As Batch)
        ' Collects one phrase per failing category; when it stays empty the balloon uses the Info
        ' icon.
        Dim errorStatus As New System.Text.StringBuilder
        mnuInvoicesDetails.Text = "Invoices: " & result.InvoiceDataset.Tables(0).Rows.Count
        mnuExpensesDetails.Text = "Expenses: " & result.ExpenseDataset.Tables(0).Rows.Count
        mnuInventoryDetails.Text = "Inventory: " & result.InventoryDataset.Tables(0).Rows.Count
        mnuLastRunDetails.Text = "Last Run: " & Now

        ' A record counts as an error when it failed validation; any error count above zero
        ' adds that category to the balloon text.
        Dim invoiceErrorCount As Integer = (From r In result.InvoiceDataset.Transaction Where Not r.IsValid Select True).Count
        ' Expense rows test for a null IsValid first, because a typed-dataset property on a DBNull
        ' column throws; rows with no validity value are not counted as errors.
        Dim expenseErrorCount As Integer = (From r In result.ExpenseDataset.Expense Where Not r.IsNull("IsValid") AndAlso Not r.IsValid Select True).Count
        Dim InventoryErrorCount As Integer = (From r In result.InventoryDataset.PurchaseDetail Where Not r.IsValid Select True).Count

        ' For example, 2 invoice errors, 0 expense errors and 1 inventory error append "Invoice
        ' Errors found | Inventory Errors found".
        If invoiceErrorCount > 0 Then errorStatus.Append("Invoice Errors found | ")
        If expenseErrorCount > 0 Then errorStatus.Append("Expense Errors found | ")
        If InventoryErrorCount > 0 Then errorStatus.Append("Inventory Errors found")


        Me.Tray.BalloonTipTitle = "Integration Tool Import Complete"
        ' The builder is formatted through its ToString, so with no errors the text simply ends
        ' after " -- ".
        Me.Tray.BalloonTipText = String.Format("Results -- Invoices: {0}, Expenses: {1}, Inventory: {2} -- {3}", _
                                               result.InvoiceDataset.Tables(0).Rows.Count,
                                               result.ExpenseDataset.Tables(0).Rows.Count,
                                               result.InventoryDataset.Tables(0).Rows.Count,
                                               errorStatus)
        If errorStatus.Length = 0 Then
            Me.Tray.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Else
            Me.Tray.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Error
        End If

        ' The argument is the balloon timeout in milliseconds.
        Me.Tray.ShowBalloonTip(2000)

        ' Suspending row synchronisation and updates stops the grid redrawing while its data
        ' source is swapped. Finally resumes both even if binding or layout throws, so the grid is
        ' never left frozen.
        Try
            Me.grdInvoices.SuspendRowSynchronization()
            Me.grdInvoices.BeginUpdate()

            If Not result.InvoiceDataset Is Nothing Then
                Me.grdInvoices.DataSource = result.InvoiceDataset.Transaction
                _IsCalledFromInvoiceExportAs = False
            Else
                ' With no invoice dataset, the grid is bound to a new empty instance so it shows
                ' no rows from an earlier batch.
                Dim empDS As New CW.PSAInvoice

                Me.grdInvoices.DataSource = empDS

            End If


            ' This is called after each grid is rebound, and it inspects all three grids, so the
            ' earlier calls still see the other grids' previous data.
            Me.ChangeTransactionDetailLayout()

        Finally
            Me.grdInvoices.ResumeRowSynchronization()
            Me.grdInvoices.EndUpdate()
        End Try

        Try
            Me.grdExpenses.SuspendRowSynchronization()
            Me.grdExpenses.BeginUpdate()
            If Not result.ExpenseDataset Is Nothing Then
                ' When ExpenseTransaction is Nothing the grid keeps its previous data source, but
                ' the flag below is still cleared.
                If Not result.ExpenseDataset.ExpenseTransaction Is Nothing Then
                    Me.grdExpenses.DataSource = result.ExpenseDataset.ExpenseTransaction

                End If
                _IsCalledFromExpenseExportAs = False
            Else
                Dim expTran As New CW.PSAExpense

                Me.grdExpenses.DataSource = expTran.ExpenseTransaction
            End If
            Me.ChangeTransactionDetailLayout()
        Finally
            Me.grdExpenses.ResumeRowSynchronization()
            Me.grdExpenses.EndUpdate()
        End Try

        Try
            Me.grdInventory.SuspendRowSynchronization()
            Me.grdInventory.BeginUpdate()

            If Not IsNothing(result) Then
                Me.grdInventory.DataSource = result.InventoryDataset.PurchaseTransaction
                _IsCalledFromInventoryExportAs = False
            Else
                Dim invTran As New CW.PSAInventory

                Me.grdInventory.DataSource = invTran.PurchaseTransaction

            End If
            Me.ChangeTransactionDetailLayout()
        Finally
            Me.grdInventory.ResumeRowSynchronization()
            Me.grdInventory.EndUpdate()
        End Try

        ' This is set only after all three grids are bound, so FormatResultsAfterRetrieving and
        ' later exports see the batch that matches the grids.
        _CurrentBatch = result
        Me.FormatResultsAfterRetrieving()

    End Sub


    ''' <summary>
    ''' Runs on the worker thread. Any exception is caught and passed back as e.Result instead of
    ''' escaping, so the completion handler checks the result's type rather than relying on e.Error.
    ''' </summary>
    Private Sub bgwRetrieveDataFromCW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRetrieveDataFromCW.DoWork
        Dim _logger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        Try
            Dim result As Batch = Me.RetrieveDataFromCW()
            e.Result = result
        Catch ex As Exception
            e.Result = ex
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread. An exception result shows a message box and is logged, Nothing is
    ''' logged only, and a Batch is presented. The progress bar reset and control re-enabling below
    ''' run after every outcome.
    ''' </summary>
    Private Sub bgwRetrieveDataFromCW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRetrieveDataFromCW.RunWorkerCompleted
        If Not IsNothing(e.Error) Then
            Me.UseWaitCursor = False
            Me.EnableRetrieveDataControls(True)
        End If

        Dim _logger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        If TypeOf e.Result Is Exception Then
            Dim ex As Exception = DirectCast(e.Result, Exception)

            System.Windows.Forms.MessageBox.Show( _
            String.Format("Error retrieving data from VelriRen. See details below.{0}{0}{1}" _
                          , Environment.NewLine _
                          , ex.Message), "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            _logger.InfoFormat("Retrieve Data finished with an error: {0}", ex.Message)

        ElseIf e.Result Is Nothing Then
            _logger.InfoFormat("Retrieve Data finished with an error: no error logged")
        ElseIf e.Result.GetType Is GetType(Batch) Then

            Dim result As Batch = DirectCast(e.Result, Batch)
            Me.PresentDataFromCW(result)
            _logger.Info("Retrieve Data finish.")

        End If

        Me.pgbProgress.Value = 0
        Me.pgbProgress.Text = String.Empty
        Me.UseWaitCursor = False
        Me.EnableRetrieveDataControls(True)
        ' Totals are recalculated after the grids may have been rebound.
        UpdateTotalAmountExport()

    End Sub

    ''' <summary>
    ''' Loads the configuration and publishes it to Helper.Configuration, which
    ''' ChangeTransactionDetailLayout later reads for IsUseLocation. It then resolves the company
    ''' file and library file, and for cloud files refreshes the token before retrieving invoices.
    ''' </summary>
    Private Sub bgwRetrieveDataFromMYOB_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwRetrieveDataFromMYOB.DoWork

        Dim config As BLL.Configuration = BLL.Helper.LoadConfiguration(_configname, "")
        BLL.Helper.Configuration = config

        Dim companyFile As MYOBLive.Entities.MyobCompanyFile = BLL.Helper.RetrieveCompanyFile(config)
        Dim _library As MYOB.AccountRight.SDK.Contracts.CompanyFile = BLL.Helper.RetrieveLibraryFile(config, companyFile)
        ' The token is refreshed before the OAuth key service is built from the company file, so
        ' the service is created from a company file that already holds the refreshed token data.
        If config.UsingCloud Then
            Dim loader As MYOBLive.Helpers.MyobNetLibraryLoader = New MYOBLive.Helpers.MyobNetLibraryLoader()
            companyFile.CloudTokenData = loader.RefreshCloudTokenData(companyFile.CloudTokenData)
            Dim oauthKeyService As MYOBLive.Helpers.OAuthKeyService = New MYOBLive.Helpers.OAuthKeyService(companyFile)
            companyFile.OAuthKeyService = oauthKeyService
        End If

        ' Setup steps above this Try are outside it, and the only catch rethrows, so any failure
        ' while loading or retrieving escapes DoWork in the same way.
        Try
            Dim import As BLL.MyobImport = New BLL.MyobImport(config)
            Dim invoices As BLL.Invoice = Nothing
            ' The two date editors bound the range of invoices requested.
            invoices = import.RetrieveInvoices(dteInvoiceDateFrom.DateTime, dteInvoiceDateTo.DateTime, companyFile, _library)

            ' The run log and invoices are kept in fields as well as in e.Result; the completion
            ' handler reads _MYOBImportLog to decide whether to show the log dialog.
            Me._MYOBImportLog = import.RunLog
            Me._MYOBInvoices = invoices
            e.Result = invoices
        Catch ex As BLL.ConfigurationException
            Throw
        Finally

        End Try
    End Sub

    Private Sub bgwRetrieveDataFromMYOB_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwRetrieveDataFromMYOB.RunWorkerCompleted
        ' Error is set when an exception escapes DoWork, including a ConfigurationException.
        If Not IsNothing(e.Error) Then
            Me.UseWaitCursor = False
            Me.EnableRetrieveDataControls(True)
            System.Windows.Forms.MessageBox.Show( _
            String.Format("Error retrieving data from MYOB. See details below.{0}{0}{1}" _
                          , Environment.NewLine _
                          , e.Error.Message), "Error", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Dim result As BLL.Invoice = Nothing
        ' e.Result is read only when Error is Nothing, because RunWorkerCompletedEventArgs.Result
        ' throws when the worker ended with an exception.
        If IsNothing(e.Error) Then result = DirectCast(e.Result, BLL.Invoice)
        Dim _logger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        Try
            Me.grdInvoicePayments.SuspendRowSynchronization()
            Me.grdInvoicePayments.BeginUpdate()
            _logger.Info("Fetch Payments to Export from MYOB")

            ' After an error the result stays Nothing, so the payments grid keeps its previous
            ' data while formatting and the control reset still run.
            If Not IsNothing(result) Then
                _logger.Info("Total count of transactions ready to export -" & result._Invoice.Count.ToString)
                Me.grdInvoicePayments.DataSource = result
                UpdateInvoicePaymentTotals()
                ' A non-empty run log from the import is shown in a modal dialog after the grid is
                ' bound, so the user sees the rows behind the messages.
                If _MYOBImportLog <> "" Then
                    Using dlg As frmDisplayConnectionErrorMessage = New frmDisplayConnectionErrorMessage("Payments found with validation errors", _MYOBImportLog)
                        dlg.ShowDialog()
                    End Using
                End If

            End If
        Finally
            Me.grdInvoicePayments.ResumeRowSynchronization()
            Me.grdInvoicePayments.EndUpdate()
        End Try

        Me.FormatResultsAfterRetrieving()

        Me.pgbProgress.Value = 0
        Me.pgbProgress.Text = String.Empty
        Me.UseWaitCursor = False
        Me.EnableRetrieveDataControls(True)
        If IsNothing(e.Error) Then
            _logger.Info("Retrieve Data finish.")
        Else
            _logger.InfoFormat("Retrieve Data finished with an error: {0}", e.Error.Message)
        End If
    End Sub
    ''' <summary>
    ''' Export option 0 shows the item and account columns of each detail band, and option 1 hides
    ''' most of them. Location is visible only under option 0 when the configuration enables it.
    ''' Grids with no rows are skipped, and option values other than 0 or 1 leave the layout as it
    ''' was. Option 0 reads Helper.Configuration, so it relies on that being loaded.
    ''' </summary>
    Private Sub ChangeTransactionDetailLayout()
        If Me.grdInvoices.Rows.Count > 0 Then
            ' The combo's Value is converted with CInt, so it must hold a value convertible to an
            ' integer.
            If CInt(Me.cboInvoiceExportOptions.Value) = 0 Then
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("ItemNumber").Hidden = False
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("CostAccountNumber").Hidden = False
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("InventoryAccountNumber").Hidden = False

                If Helper.Configuration.IsUseLocation Then
                    Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = False
                Else
                    Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = True
                End If

            ElseIf CInt(Me.cboInvoiceExportOptions.Value) = 1 Then
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("ItemNumber").Hidden = True
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("CostAccountNumber").Hidden = True
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("InventoryAccountNumber").Hidden = True
                Me.grdInvoices.DisplayLayout.Bands("Transaction_TransactionDetail").Columns("Location").Hidden = True

            End If
        End If

        If Me.grdExpenses.Rows.Count > 0 Then
        End If

        If Me.grdInventory.Rows.Count > 0 Then
            If CInt(Me.cboPurchaseExportOptions.Value) = 0 Then
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("ItemNumber").Hidden = False
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("AccountNumber").Hidden = False
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("CostAccountNumber").Hidden = False
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("InventoryAccountNumber").Hidden = False

                If Helper.Configuration.IsUseLocation Then
                    Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = False
                Else
                    Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = True
                End If
            ElseIf CInt(Me.cboPurchaseExportOptions.Value) = 1 Then
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("ItemNumber").Hidden = True
                ' Under purchase option 1 CostAccountNumber stays visible while the other account
                ' columns are hidden, unlike invoice option 1, which hides all four.
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("CostAccountNumber").Hidden = False

                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("AccountNumber").Hidden = True
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("InventoryAccountNumber").Hidden = True
                Me.grdInventory.DisplayLayout.Bands("PurchaseTransaction_PurchaseDetail").Columns("Location").Hidden = True
            End If
        End If

    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' Walks every invoice grid row and collects the typed rows to leave out. With the include box
    ''' unchecked every row is returned; otherwise a row is returned when its Exclude cell is ticked
    ''' or disabled. For example, 3 rows with one ticked and one disabled return 2, and an empty
    ''' grid returns an empty list.
    ''' </summary>
    Private Function GetExcludedInvoiceRecord() As List(Of CW.PSAInvoice.TransactionRow)


        Dim psARecord As New PSAInvoice
        Dim excludedRecord As New List(Of PSAInvoice.TransactionRow)
        For Each selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdInvoices.Rows
            Dim dvRow As DataRowView
            Dim drRow As PSAInvoice.TransactionRow

            ' The casts assume each grid row wraps a DataRowView over the typed Transaction table,
            ' as bound in PresentDataFromCW.
            dvRow = DirectCast(selectedRow.ListObject, DataRowView)
            drRow = DirectCast(dvRow.Row, PSAInvoice.TransactionRow)

            If Me.chkIncludeInvoices.Checked = False Then
                excludedRecord.Add(drRow)
            Else

                ' A disabled Exclude cell counts as excluded even when it is unticked.
                If Convert.ToBoolean(selectedRow.Cells("Exclude").Value) OrElse selectedRow.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                    excludedRecord.Add(drRow)
                End If
            End If

        Next

        Return excludedRecord
    End Function


    ''' <summary>
    ''' Applies the same rule to the expenses grid, governed by the expenses include box and casting
    ''' to ExpenseTransaction rows.
    ''' </summary>
    Private Function GetExcludedExpenseRecord() As List(Of PSAExpense.ExpenseTransactionRow)


        Dim psARecord As New PSAExpense
        Dim excludedRecord As New List(Of PSAExpense.ExpenseTransactionRow)
        For Each selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdExpenses.Rows
            Dim dvRow As DataRowView
            Dim drRow As PSAExpense.ExpenseTransactionRow

            dvRow = DirectCast(selectedRow.ListObject, DataRowView)
            drRow = DirectCast(dvRow.Row, PSAExpense.ExpenseTransactionRow)

            If Me.chkIncludeExpenses.Checked = False Then
                excludedRecord.Add(drRow)
            Else

                If Convert.ToBoolean(selectedRow.Cells("Exclude").Value) OrElse selectedRow.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                    excludedRecord.Add(drRow)
                End If
            End If

        Next

        Return excludedRecord
    End Function

    ''' <summary>
    ''' Applies the same rule to the inventory grid, governed by the inventory include box and
    ''' casting to PurchaseTransaction rows.
    ''' </summary>
    Private Function GetExcludedPurchaseRecord() As List(Of PSAInventory.PurchaseTransactionRow)


        Dim psARecord As New PSAInventory
        Dim excludedRecord As New List(Of PSAInventory.PurchaseTransactionRow)
        For Each selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdInventory.Rows
            Dim dvRow As DataRowView
            Dim drRow As PSAInventory.PurchaseTransactionRow

            dvRow = DirectCast(selectedRow.ListObject, DataRowView)
            drRow = DirectCast(dvRow.Row, PSAInventory.PurchaseTransactionRow)

            If Me.chkIncludeInventory.Checked = False Then
                excludedRecord.Add(drRow)
            Else

                If Convert.ToBoolean(selectedRow.Cells("Exclude").Value) OrElse selectedRow.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                    excludedRecord.Add(drRow)
                End If
            End If

        Next

        Return excludedRecord
    End Function

    ''' <summary>
    ''' Payments have no include box, so only a ticked or disabled Exclude cell excludes a row. The
    ''' rows come from the BLL.Invoice data bound by the second worker's completion handler.
    ''' </summary>
    Private Function GetExcludedInvoicePaymentRecord() As List(Of BLL.Invoice.InvoiceRow)
        Dim excludedPayments As New List(Of BLL.Invoice.InvoiceRow)

        For Each selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdInvoicePayments.Rows
            Dim dvRow As DataRowView
            Dim drRow As BLL.Invoice.InvoiceRow

            dvRow = DirectCast(selectedRow.ListObject, DataRowView)
            drRow = DirectCast(dvRow.Row, BLL.Invoice.InvoiceRow)

            If Convert.ToBoolean(selectedRow.Cells("Exclude").Value) OrElse selectedRow.Cells("Exclude").Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                excludedPayments.Add(drRow)
            End If
        Next
        Return excludedPayments
    End Function

#End Region

End Class
