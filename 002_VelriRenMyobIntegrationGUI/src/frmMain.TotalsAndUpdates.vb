' Drives the main form's license expiry label, the export totals shown beside the invoice, expense
' and inventory grids, and the update notice on the software-update button. Editing a cell in one
' of those grids flips that document's Exclude flag and then recomputes the per-grid "for export"
' totals. After an export, CalculateTotalAmountsExported matches grid rows against the MYOB result
' records by Tag and fills the form's success and failure counters and amounts. CheckForUpdates
' attaches the updater handlers before it reads the updater's current step, and either handler
' starts UpdatesTimer, which flashes the button red.
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.BLL.constants
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc
Imports Infragistics.Win
Imports VelriRen.MyobIntegration.WebRequests
Imports VelriRen.MyobIntegration.BLL.MyobImport
Imports VelriRen.MyobIntegration.BLL.ExportController
Imports VelriRen.MyobIntegration.BLL.Utill
Imports Cyvorix.Framework.ProgressProxy
Imports MyobControls.UI
Imports Cyvorix.Framework.MyobDb
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ICEncKey


Partial Public Class frmMain
    Inherits Form


    ''' <summary>
    ''' Picks one of four label styles from _MyobLicenseDetail. An invalid license gives red bold
    ''' "License Expired" with the date. Under 28 days left gives bold text. Under 28 days but above
    ''' 7.9 days, the label is dark goldenrod with the date. At 7.9 days or less it is red with a
    ''' day count. Anything further out gives black regular text. For example, an expiry 20 days
    ''' away shows the goldenrod date, and one 5 days away shows "License Expires in 5 days".
    ''' </summary>
    Private Sub SetMyobLicenseWarning()

        'If we cant find a valid backup license lets check for expiry, display the expiry date and do other
        '   fun things

        If Not Me._MyobLicenseDetail.IsValid Then
            'Oh noes....
            Me.lblMyobLicenseExpiry.Text = String.Format("License Expired: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime())
            Me.lblMyobLicenseExpiry.ForeColor = Color.Red
            ' Font is immutable, so changing the style means building a new Font from the current
            ' one.
            Me.lblMyobLicenseExpiry.Font = New Drawing.Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)
        Else

            'Check if our expiry date is within 28 days, there is no method fo finding difference in months for DateTimeSpan object, so i went with
            '   this
            Dim t As TimeSpan = Me._MyobLicenseDetail.ExpiryDateUtc.Subtract(DateTime.UtcNow)
            ' The 28-day window is measured in elapsed time from UtcNow, so fractional days count.
            If t.TotalDays < 28 Then

                ' The cutoff is 7.9, not 8, so a span such as 7.95 days still falls in the
                ' goldenrod branch below.
                If Me._MyobLicenseDetail.ExpiryDateUtc.Subtract(DateTime.UtcNow).TotalDays <= 7.9 Then
                    'Within 7 days of expiry, show the number of days left
                    Me.lblMyobLicenseExpiry.Text = String.Format("License Expires in {0} days", DateDiff(DateInterval.Day, Today(), Me._MyobLicenseDetail.ExpiryDateUtc))
                    Me.lblMyobLicenseExpiry.ForeColor = Color.Red
                    Me.lblMyobLicenseExpiry.Font = New Drawing.Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)
                Else

                    Me.lblMyobLicenseExpiry.Text = String.Format("License Expires: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime())
                    Me.lblMyobLicenseExpiry.ForeColor = Color.DarkGoldenrod
                    Me.lblMyobLicenseExpiry.Font = New Drawing.Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)
                End If

            Else
                'Out of warning zone... so may days to go
                Me.lblMyobLicenseExpiry.Text = String.Format("License Expires: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime())
                Me.lblMyobLicenseExpiry.ForeColor = Drawing.Color.Black
                ' Each branch sets the colour and style explicitly, so a repeat call after the
                ' license renews clears the bold red left by an earlier call.
                Me.lblMyobLicenseExpiry.Font = New Drawing.Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Regular)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Recomputes each top-level row's Total as TotalLines + TaxExclusiveFreight + TotalTax. For
    ''' example, 100 + 10 + 11 gives 121.
    ''' </summary>
    Private Sub UpdateInvoicePaymentTotals()
        Try
            Me.grdInvoicePayments.BeginUpdate()
            Me.grdInvoicePayments.SuspendRowSynchronization()

            ' Column objects are looked up once by key from band 0 and reused for every row.
            Dim columnTotalLine As UltraGridColumn = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TotalLines")
            Dim columnTotalTaxExclusiveFreight As UltraGridColumn = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TaxExclusiveFreight")
            Dim columnTotalTax As UltraGridColumn = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TotalTax")

            ' to avoid accidents when adding new rows to columns via binding 
            Dim oGridRow As UltraGridRow
            Dim exclusiveTotal As Double
            Dim inclusiveTotal As Double
            Dim totalTax As Double
            For Each oGridRow In Me.grdInvoicePayments.Rows
                inclusiveTotal = Convert.ToDouble(oGridRow.GetCellValue(columnTotalLine))
                exclusiveTotal = Convert.ToDouble(oGridRow.GetCellValue(columnTotalTaxExclusiveFreight))
                totalTax = Convert.ToDouble(oGridRow.GetCellValue(columnTotalTax))
                oGridRow.Cells("Total").Value = (inclusiveTotal + exclusiveTotal + totalTax)
            Next

        Finally
            Me.grdInvoicePayments.EndUpdate()
            Me.grdInvoicePayments.ResumeRowSynchronization()
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing while the form is populating or when the change came from the configuration
    ''' form, so loading values into the combos does not write them straight back.
    ''' </summary>
    Private Sub UpdateConfigFile()
        If (Me._ClickFromConfigurationForm = False AndAlso Me._FormPopulating = False) Then

            Dim oConfiguration As Configuration = Helper.Configuration

            ' A missing Helper.Configuration aborts with an exception before any combo value is
            ' copied or saved.
            If IsNothing(oConfiguration) Then
                Throw New ArgumentNullException("oConfiguration")
            End If
            ' Each combo's Value goes through ToString, so a combo with no value (Nothing) throws
            ' a NullReferenceException here.
            oConfiguration.ExportInvoiceAs = Me.cboInvoiceExportOptions.Value.ToString
            oConfiguration.ExportSalesAS = Me.cboExportSales.Value.ToString
            oConfiguration.ExportExpenseAs = Me.cboExpenseExportOptions.Value.ToString
            oConfiguration.ExportServicePurchaseExpensesAs = Me.cboExportExpenses.Value.ToString
            oConfiguration.ExportInventoryAS = Me.cboPurchaseExportOptions.Value.ToString
            oConfiguration.ExportPurchasesAS = Me.cboExportPurchases.Value.ToString

            ' The settings are saved first and then assigned back to Helper.Configuration, so the
            ' in-memory copy matches what was written.
            Helper.SaveConfiguration(oConfiguration)
            Helper.Configuration = oConfiguration

        End If
    End Sub

    ''' <summary>
    ''' Fires for a change to any cell. When invoices are included, it finds the first row whose
    ''' DocumentNumber equals the edited row's and inverts its Exclude value. If several rows share
    ''' a document number, only the first one flips. The export total is recomputed whether or not
    ''' the checkbox is ticked.
    ''' </summary>
    Private Sub grdInvoices_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdInvoices.CellChange
        If (Me.chkIncludeInvoices.Checked = True) Then
            Dim oBandRow As UltraGridRow
            For Each oBandRow In Me.grdInvoices.Rows
                If (oBandRow.Cells("DocumentNumber").Value).ToString = (e.Cell.Row.Cells("DocumentNumber").Value).ToString Then
                    If (Convert.ToBoolean(oBandRow.Cells("Exclude").Value)) Then
                        oBandRow.Cells("Exclude").Value = False
                        Exit For
                    Else
                        oBandRow.Cells("Exclude").Value = True
                        Exit For
                    End If
                End If
            Next

        End If
        UpdateTotalAmountExport()
    End Sub

    ''' <summary>
    ''' Same toggle as the invoice grid, applied to expenses and gated by chkIncludeExpenses.
    ''' </summary>
    Private Sub grdExpenses_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdExpenses.CellChange
        If (Me.chkIncludeExpenses.Checked = True) Then
            Dim oBandRow As UltraGridRow
            For Each oBandRow In Me.grdExpenses.Rows
                If (oBandRow.Cells("DocumentNumber").Value).ToString = (e.Cell.Row.Cells("DocumentNumber").Value).ToString Then
                    If (Convert.ToBoolean(oBandRow.Cells("Exclude").Value)) Then
                        oBandRow.Cells("Exclude").Value = False
                        Exit For
                    Else
                        oBandRow.Cells("Exclude").Value = True
                        Exit For
                    End If
                End If
            Next
        End If
        UpdateTotalAmountExport()
    End Sub

    Private Sub grdInventory_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles grdInventory.CellChange
        If (Me.chkIncludeInventory.Checked = True) Then
            Dim oBandRow As UltraGridRow
            For Each oBandRow In Me.grdInventory.Rows
                ' Inventory rows must match on both DocumentNumber and Total (compared as
                ' strings), so rows sharing a document number but with different totals are told
                ' apart.
                If (oBandRow.Cells("DocumentNumber").Value).ToString = (e.Cell.Row.Cells("DocumentNumber").Value).ToString AndAlso (oBandRow.Cells("Total").Value).ToString = (e.Cell.Row.Cells("Total").Value).ToString Then
                    If (Convert.ToBoolean(oBandRow.Cells("Exclude").Value)) Then
                        oBandRow.Cells("Exclude").Value = False
                        Exit For
                    Else
                        oBandRow.Cells("Exclude").Value = True
                        Exit For
                    End If
                End If
            Next
        End If
        UpdateTotalAmountExport()
    End Sub


    ''' <summary>
    ''' For each grid whose include box is ticked, sums Total over rows whose Exclude cell is
    ''' editable and unchecked, whose IsValid is true and whose ExportStatus is not "Success".
    ''' Labels for unticked grids keep their previous text. For example, rows of 50 (valid,
    ''' pending), 30 (status Success) and 20 (excluded) give "$50.00".
    ''' </summary>
    Private Sub UpdateTotalAmountExport()
        Dim totalExport As Double = 0.0
        If chkIncludeInvoices.Checked Then
            totalExport = 0.0
            Dim oBandRow As UltraGridRow
            For Each oBandRow In grdInvoices.Rows
                'Do not export cancelled/ deleted rows
                If oBandRow.Cells("Exclude").Activation <> Activation.NoEdit AndAlso Not Convert.ToBoolean(oBandRow.Cells("Exclude").Value) Then
                    If Convert.ToBoolean(oBandRow.Cells("IsValid").Value) AndAlso Convert.ToString(oBandRow.Cells("ExportStatus").Value) <> "Success" Then
                        totalExport = totalExport + Convert.ToDouble(oBandRow.Cells("Total").Value)
                    End If
                End If
            Next
            lblInvoiceTotalAmountForExport.Text = FormatToCurrency(totalExport, 2)
        End If
        If chkIncludeExpenses.Checked Then
            ' The running total is reset before each grid, so each label shows only its own grid's
            ' sum.
            totalExport = 0.0
            Dim oBandRow As UltraGridRow
            For Each oBandRow In grdExpenses.Rows
                'Do not export cancelled/ deleted rows
                If oBandRow.Cells("Exclude").Activation <> Activation.NoEdit AndAlso Not Convert.ToBoolean(oBandRow.Cells("Exclude").Value) Then
                    If Convert.ToBoolean(oBandRow.Cells("IsValid").Value) AndAlso Convert.ToString(oBandRow.Cells("ExportStatus").Value) <> "Success" Then
                        totalExport = totalExport + Convert.ToDouble(oBandRow.Cells("Total").Value)
                    End If
                End If
            Next
            lblExpenseTotalAmountForExport.Text = FormatToCurrency(totalExport, 2)
        End If
        If chkIncludeInventory.Checked Then
            totalExport = 0.0
            Dim oBandRow As UltraGridRow
            For Each oBandRow In grdInventory.Rows
                'Do not export cancelled/ deleted rows
                If oBandRow.Cells("Exclude").Activation <> Activation.NoEdit AndAlso Not Convert.ToBoolean(oBandRow.Cells("Exclude").Value) Then
                    If Convert.ToBoolean(oBandRow.Cells("IsValid").Value) AndAlso Convert.ToString(oBandRow.Cells("ExportStatus").Value) <> "Success" Then
                        totalExport = totalExport + Convert.ToDouble(oBandRow.Cells("Total").Value)
                    End If
                End If
            Next
            lblPurchaseTotalAmountForExport.Text = FormatToCurrency(totalExport, 2)
        End If
    End Sub

    ''' <summary>
    ''' Resets all twelve counters, then classifies each non-excluded parent row of the three grids
    ''' by looking for a result record whose Tag equals the row's ID. Errors are scanned before
    ''' SuccessRecords, so a row found in both counts as a failure. Each counted row adds its whole
    ''' parent Total, and a row is counted at most once. A row with no child detail rows, or with no
    ''' matching record, is counted nowhere.
    ''' </summary>
    Private Sub CalculateTotalAmountsExported(ByVal myobResult As MyobResultObject)

        _InvoiceTotalAmountSuccess = 0.0
        _InvoiceTotalAmountFail = 0.0
        _ExpenseTotalAmountSuccess = 0.0
        _ExpenseTotalAmountFail = 0.0
        _PurchaseTotalAmountSuccess = 0.0
        _PurchaseTotalAmountFail = 0.0

        _InvoiceNumberOfSuccess = 0
        _InvoiceNumberOfFail = 0
        _ExpenseNumberOfSuccess = 0
        _ExpenseNumberOfFail = 0
        _PurchaseNumberOfSuccess = 0
        _PurchaseNumberOfFail = 0

        'For invoice
        For Each oBandRow As UltraGridRow In Me.grdInvoices.Rows
            Dim invoiceIdFail As New Text.StringBuilder()
            If Convert.ToBoolean(oBandRow.Cells("Exclude").Value) = False Then
                'Only consider successful export
                Dim invoiceId As New Text.StringBuilder()
                ' The inner scans do not use activityRow, so each child row repeats the same
                ' search. The loop ends at the first child where a match is found.
                For Each activityRow As UltraGridRow In oBandRow.ChildBands("Transaction_TransactionDetail").Rows
                    Dim isFailed As Boolean = False
                    For Each oError As MyobError In myobResult.Errors
                        Dim record As MyobRecord = oError.Record
                        ' For invoices, only item-sales and service-sales records are considered.
                        If record.Table.TableName = MyobConstants.ItemSalesTable.TableName OrElse record.Table.TableName = MyobConstants.ServiceSalesTable.TableName Then

                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _InvoiceNumberOfFail = _InvoiceNumberOfFail + 1
                                ' The amount added is the parent row's Total, not a child line
                                ' amount.
                                _InvoiceTotalAmountFail = _InvoiceTotalAmountFail + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                isFailed = True
                                Exit For
                            End If
                        End If
                    Next
                    ' A failure match ends the child loop, so the same row cannot also be counted
                    ' as a success.
                    If isFailed Then
                        Exit For
                    End If
                    For Each oRecord As MyobRecord In myobResult.SuccessRecords

                        Dim record As MyobRecord = oRecord
                        If record.Table.TableName = MyobConstants.ItemSalesTable.TableName OrElse record.Table.TableName = MyobConstants.ServiceSalesTable.TableName Then
                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _InvoiceNumberOfSuccess = _InvoiceNumberOfSuccess + 1
                                _InvoiceTotalAmountSuccess = _InvoiceTotalAmountSuccess + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                ' isFailed also serves as a "found" flag here, so a success match
                                ' ends the child loop as well.
                                isFailed = True
                                Exit For
                            End If
                        End If
                    Next
                    If isFailed Then
                        Exit For
                    End If
                Next
            End If
        Next


        'For expense ...
        For Each oBandRow As UltraGridRow In Me.grdExpenses.Rows
            Dim expenseIdFail As New Text.StringBuilder()
            If Convert.ToBoolean(oBandRow.Cells("Exclude").Value) = False Then
                'Only consider success export
                Dim expenseId As New Text.StringBuilder()
                ' Expense rows are matched through their ExpenseDetail child band in the same way
                ' as invoices.
                For Each activityRow As UltraGridRow In oBandRow.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                    Dim isFailed As Boolean = False
                    For Each oError As MyobError In myobResult.Errors
                        Dim record As MyobRecord = oError.Record
                        ' For expenses, only service-purchase records are considered.
                        If record.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _ExpenseNumberOfFail = _ExpenseNumberOfFail + 1
                                isFailed = True
                                _ExpenseTotalAmountFail = _ExpenseTotalAmountFail + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                Exit For
                            End If
                        End If
                    Next
                    If isFailed Then
                        Exit For
                    End If
                    For Each oRecord As MyobRecord In myobResult.SuccessRecords
                        Dim record As MyobRecord = oRecord
                        If record.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _ExpenseNumberOfSuccess = _ExpenseNumberOfSuccess + 1
                                _ExpenseTotalAmountSuccess = _ExpenseTotalAmountSuccess + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                isFailed = True
                                Exit For
                            End If
                        End If
                    Next
                    If isFailed Then
                        Exit For
                    End If
                Next
            End If
        Next


        'For purchase ...
        For Each oBandRow As UltraGridRow In Me.grdInventory.Rows
            Dim purchaseIdFail As New Text.StringBuilder()
            If Convert.ToBoolean(oBandRow.Cells("Exclude").Value) = False Then
                'Only consider success export
                Dim purchaseId As New Text.StringBuilder()
                ' Inventory rows are matched through the PurchaseDetail child band.
                For Each activityRow As UltraGridRow In oBandRow.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                    Dim isFailed As Boolean = False
                    For Each oError As MyobError In myobResult.Errors
                        Dim record As MyobRecord = oError.Record
                        ' For purchases, both item-purchase and service-purchase records count. A
                        ' service-purchase record whose Tag equals an inventory row ID is
                        ' therefore counted here as well as in any expense row with the same ID.
                        If record.Table.TableName = MyobConstants.ItemPurchasesTable.TableName OrElse record.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _PurchaseNumberOfFail = _PurchaseNumberOfFail + 1
                                _PurchaseTotalAmountFail = _PurchaseTotalAmountFail + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                isFailed = True
                                Exit For
                            End If
                        End If
                    Next
                    If isFailed Then
                        Exit For
                    End If
                    For Each oRecord As MyobRecord In myobResult.SuccessRecords
                        Dim record As MyobRecord = oRecord
                        If record.Table.TableName = MyobConstants.ItemPurchasesTable.TableName OrElse record.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then
                            If Not record.Tag Is Nothing AndAlso String.Equals(record.Tag.ToString(), oBandRow.Cells("ID").Value.ToString()) Then
                                _PurchaseNumberOfSuccess = _PurchaseNumberOfSuccess + 1
                                _PurchaseTotalAmountSuccess = _PurchaseTotalAmountSuccess + Convert.ToDouble(oBandRow.Cells("Total").Value.ToString())
                                isFailed = True
                                Exit For
                            End If
                        End If
                    Next
                    If isFailed Then
                        Exit For
                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Formats with a fresh en-US culture built with useUserOverride False, so the "$" symbol and
    ''' separators do not depend on machine settings. A negative decimalPoint is treated as 0. For
    ''' example, (-12.5, 2) gives "-$12.50", and (1234.567, 0) gives "$1,235".
    ''' </summary>
    Private Function FormatToCurrency(ByVal amountVal As Double, ByVal decimalPoint As Integer) As String
        Dim neg As Boolean = False
        Dim oNumberFormatInfo As System.Globalization.NumberFormatInfo
        Dim amountStr As String = String.Empty
        Dim usCult As New System.Globalization.CultureInfo("en-US", False)
        oNumberFormatInfo = usCult.NumberFormat
        If decimalPoint < 0 Then
            decimalPoint = 0
        End If
        oNumberFormatInfo.CurrencyDecimalDigits = decimalPoint
        If amountVal < 0 Then
            neg = True
        End If
        ' The absolute value is formatted and a minus sign is prepended, so negatives always read
        ' "-$…" whatever negative currency pattern the culture defines.
        amountStr = Math.Abs(amountVal).ToString("C", oNumberFormatInfo)
        If neg Then
            amountStr = "-" + amountStr
        End If

        Return amountStr
    End Function

    Private Sub btnSoftwareUpdates_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSoftwareUpdates.Click
        InvokeUpdateScreen()
    End Sub

    ''' <summary>
    ''' The form is shown modally and disposed explicitly afterwards, because a form shown with
    ''' ShowDialog is not disposed when it closes.
    ''' </summary>
    Private Sub InvokeUpdateScreen()
        Dim tempForm As frmSoftwareUpdates = New frmSoftwareUpdates(Me.programUpdater)
        tempForm.ShowDialog(Me)
        tempForm.Dispose()
    End Sub

    ''' <summary>
    ''' Handlers are attached before the updater's current step is read, so an event raised after
    ''' this point is not missed. If the updater is already at UpdateAvailable or has a download
    ''' ready, the matching handler is called directly. Otherwise a check is forced.
    ''' </summary>
    Private Sub CheckForUpdates()

        AddHandler Me.programUpdater.UpdateAvailable, AddressOf Me.UpdateAvailable
        AddHandler Me.programUpdater.ReadyToBeInstalled, AddressOf Me.ReadyToBeInstalled

        Select Case Me.programUpdater.UpdateStepOn
            Case wyDay.Controls.UpdateStepOn.UpdateAvailable
                ' ok, the check finished already and an update is available
                UpdateAvailable(Me, New EventArgs)

            ' Downloaded and ready-to-install are handled the same way, through
            ' ReadyToBeInstalled.
            Case wyDay.Controls.UpdateStepOn.UpdateDownloaded,
                 wyDay.Controls.UpdateStepOn.UpdateReadyToInstall

                ' a background update has already been downloaded
                ' that was started and auto-closed the client program

                ' so just treat that as if the update as completed
                ReadyToBeInstalled(Me, New EventArgs)

            Case Else
                ' unless you want to check more often (because forms stay open for days
                ' you only have to check when the program starts
                Me.programUpdater.ForceCheckForUpdate()
        End Select

    End Sub

    ''' <summary>
    ''' Changes the button text and starts the flashing timer. The handler then detaches itself, so
    ''' later UpdateAvailable events, including one following a direct call from CheckForUpdates,
    ''' leave the button alone.
    ''' </summary>
    Private Sub UpdateAvailable(sender As Object, e As System.EventArgs)

        Me.btnSoftwareUpdates.Text = "New updates are available for download. Click here."
        Me.UpdatesTimer.Enabled = True
        ' we only care about it once, so we can
        ' remove event handler
        RemoveHandler Me.programUpdater.UpdateAvailable, AddressOf Me.UpdateAvailable

    End Sub

    ''' <summary>
    ''' Same pattern as UpdateAvailable, for an update that is ready to install.
    ''' </summary>
    Private Sub ReadyToBeInstalled(sender As Object, e As System.EventArgs)

        Me.btnSoftwareUpdates.Text = "New updates are ready to install. Click here."
        Me.UpdatesTimer.Enabled = True
        ' we only care about it once, so we can
        ' remove event handler
        RemoveHandler Me.programUpdater.ReadyToBeInstalled, AddressOf Me.ReadyToBeInstalled

    End Sub

    ''' <summary>
    ''' Each tick alternates the button background between Transparent and Red using _TimerState,
    ''' which makes the flashing effect once UpdatesTimer is enabled.
    ''' </summary>
    Private Sub UpdatesTimer_Tick(sender As Object, e As System.EventArgs) Handles UpdatesTimer.Tick

        If Me._TimerState Then
            Me.btnSoftwareUpdates.BackColor = Drawing.Color.Transparent
        Else
            Me.btnSoftwareUpdates.BackColor = Drawing.Color.Red
        End If

        Me._TimerState = Not Me._TimerState

    End Sub

    ''' <summary>
    ''' Pairs the MYOB write result with the web batch-update result so both can be passed around as
    ''' one value.
    ''' </summary>
    Public Class ExportToMYOBResult
        Private _MYOBResult As MyobResultObject
        Private _BatchUpdateResult As IWebRequestResult

        Public Property MYOBResult() As MyobResultObject
            Get
                Return _MYOBResult
            End Get
            Set(ByVal value As MyobResultObject)
                _MYOBResult = value
            End Set
        End Property

        Public Property BatchUpdateResult() As IWebRequestResult
            Get
                Return _BatchUpdateResult
            End Get
            Set(ByVal value As IWebRequestResult)
                _BatchUpdateResult = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the three datasets for invoices, expenses and inventory together.
    ''' </summary>
    Private Class RetrieveDataResult
        Public InvoiceDataSet As PSAInvoice
        Public ExpenseDataSet As PSAExpense
        Public InventoryDataSet As PSAInventory
    End Class

    Public Enum MainFormModeEnum As Integer
        Normal = 0
        Log = 1
        ''' <summary>
        ''' LogMode is an alias with the same value (1) as Log.
        ''' </summary>
        LogMode = Log
    End Enum

    ''' <summary>
    ''' Distinguishes the two transfer directions between Velriren and MYOB.
    ''' </summary>
    Private Enum ScreenModeEnum As Integer
        VelrirenToMYOB = 0
        MYOBToVelriren = 1
    End Enum

End Class
