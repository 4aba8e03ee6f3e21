' Drives the result side of the main form: it fills the export-option combos from the saved
' configuration, writes an export's outcome back onto grid rows and their bound data rows,
' summarises failures on the tab headers, shows the licence expiry state, recomputes invoice
' payment totals and saves the combo choices. For each row, the ExportStatus and btnExportStatus
' cells and the bound row's ErrorMessage are kept in step. ResetErrorRowToSuccess clears them to
' Success, and BuildTransactionErrors overwrites them with Failed and the gathered MYOB messages.
' Both skip rows whose Exclude cell is true. BuildTransactionErrors and SetTabState end in
' SetTabStatus, and UpdateConfigFile writes the combos back to the file and to
' Helper.Configuration, which PopulateExportSales reads from.
Imports Cyvorix.Framework.DefaultExceptionHandler
Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobLiveIntegration.CW
Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.BLL.Extensions
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.BLL.Helper
Imports Transaction = VelriRen.MyobLiveIntegration.CW.PSAInvoice.TransactionRow
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports VelriRen.MyobLiveIntegration.BLL.Extensions.GridExtension
Imports VelriRen.MyobLiveIntegration.BLL.Extensions.GridRowExtension
Imports VelriRen.MyobLiveIntegration.BLL.Constants
Imports System.Data
Imports VelriRen.MyobLiveIntegration.BLL.MyobImport

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Member Variables "

#End Region

#Region " Controls "
#End Region

#Region "MyobToVelriren Functions"
    ''' <summary>
    ''' Fills three combo boxes with value and text pairs, then selects the saved choice from
    ''' Helper.Configuration. Each list is cleared first, so calling this again does not duplicate
    ''' entries. When the configuration holds Nothing for a setting, the combo's Value stays Nothing
    ''' and the fallback below picks a default.
    ''' </summary>
    Private Sub PopulateExportSales()
        'Populate Export Sales
        cboExportSales.Items.Clear()
        cboExportSales.Items.Add(SaleStatus.OrderValue, SaleStatus.OrderText)
        cboExportSales.Items.Add(SaleStatus.InvoiceValue, SaleStatus.InvoiceText)
        cboExportSales.Value = Helper.Configuration.ExportSalesAS
        If IsNothing(cboExportSales.Value) Then
            cboExportSales.Value = SaleStatus.InvoiceValue
        End If

        'Populate Export Expenses
        cboExportExpenses.Items.Clear()
        cboExportExpenses.Items.Add(PurchaseStatus.OrderValue, PurchaseStatus.OrderText)
        cboExportExpenses.Items.Add(PurchaseStatus.BillValue, PurchaseStatus.BillText)
        cboExportExpenses.Value = Helper.Configuration.ExportServicePurchaseExpensesAs
        If IsNothing(cboExportExpenses.Value) Then
            cboExportExpenses.Value = PurchaseStatus.BillValue
        End If

        'Populate Export Purchases
        cboExportPurchases.Items.Clear()
        cboExportPurchases.Items.Add(PurchaseStatus.OrderValue, PurchaseStatus.OrderText)
        cboExportPurchases.Items.Add(PurchaseStatus.BillValue, PurchaseStatus.BillText)
        cboExportPurchases.Value = Helper.Configuration.ExportPurchasesAS
        If IsNothing(cboExportPurchases.Value) Then
            cboExportPurchases.Value = PurchaseStatus.QuoteValue
        End If
    End Sub

    ''' <summary>
    ''' Marks each non-excluded row of the current mode's grids as Success, in the grid cells and in
    ''' the bound typed DataRow, whose ErrorMessage is emptied. The image is looked up by the key
    ''' Success in the supplied ImageList. Each grid must be bound through a DataView, so that
    ''' ListObject is a DataRowView whose Row is the typed row; any other binding makes the
    ''' DirectCast throw.
    ''' </summary>
    Private Sub ResetErrorRowToSuccess(ByVal oImageList As ImageList)
        Dim oTransactionView As DataRowView
        Dim oTransactionRow As Transaction
        Dim oExpenseTransactionView As DataRowView
        Dim oExpenseTransactionRow As PSAExpense.ExpenseTransactionRow
        Dim oInventoryTransactionView As DataRowView
        Dim oInventoryPurchaseRow As PSAInventory.PurchaseTransactionRow
        Dim oImportPaymentView As DataRowView
        Dim oImportPaymentRow As Invoice.InvoiceRow

        ' Only the grids of the current mode are reset; any other mode changes nothing. In
        ' VelrirenToMYOB all three grids are reset, whatever the Include check boxes say.
        Select Case _ScreenMode
            ' In each loop, Convert.ToBoolean reads a Nothing Exclude value as False, so that row
            ' is reset like an included one. A DBNull value throws InvalidCastException, and
            ' nothing in this method catches it.
            Case ScreenModeEnum.VelrirenToMYOB
                'Invoices
                For Each oRow As UltraGridRow In grdInvoices.Rows
                    'Check if exclude is false, and set status
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        'Set Transaction ErrorMessage to Success
                        oTransactionView = DirectCast(oRow.ListObject, DataRowView)
                        oTransactionRow = DirectCast(oTransactionView.Row, Transaction)
                        ' The data row must be cleared as well as the cell text, because
                        ' BuildTransactionErrors writes its messages to this same column;
                        ' otherwise a message from an earlier run would stay on the row.
                        oTransactionRow.ErrorMessage = String.Empty
                    End If

                Next

                'Expenses
                For Each oRow As UltraGridRow In grdExpenses.Rows
                    'Check if exclude is false, and set status
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        'Set Expenses ErrorMessage to Success
                        oExpenseTransactionView = DirectCast(oRow.ListObject, DataRowView)
                        oExpenseTransactionRow = DirectCast(oExpenseTransactionView.Row, PSAExpense.ExpenseTransactionRow)
                        oExpenseTransactionRow.ErrorMessage = String.Empty
                    End If

                Next

                'Inventory
                For Each oRow As UltraGridRow In grdInventory.Rows
                    'Check if exclude is false, and set status
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        'Inventory 
                        oInventoryTransactionView = DirectCast(oRow.ListObject, DataRowView)
                        oInventoryPurchaseRow = DirectCast(oInventoryTransactionView.Row, PSAInventory.PurchaseTransactionRow)
                        oInventoryPurchaseRow.ErrorMessage = String.Empty
                    End If

                Next


            ' Import mode resets only the invoice payment grid, whose rows are bound to
            ' Invoice.InvoiceRow rather than to a PSA row type.
            Case ScreenModeEnum.MYOBToVelriren
                'Invoice Payments
                For Each oRow As UltraGridRow In grdInvoicePayments.Rows
                    'Check if exclude is false, and set status
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        'Invoice Payment
                        oImportPaymentView = DirectCast(oRow.ListObject, DataRowView)
                        oImportPaymentRow = DirectCast(oImportPaymentView.Row, Invoice.InvoiceRow)
                        oImportPaymentRow.ErrorMessage = String.Empty
                    End If
                Next

        End Select

    End Sub

    ''' <summary>
    ''' Walks the invoice, expense and inventory grids whose Include box is checked. For each
    ''' non-excluded row it finds the first export record whose ReferenceNumber equals the row's
    ''' ReferenceID cell text, compared ordinally and case-sensitively. It gathers the record's own
    ''' errors and those of selected child records into one message, stores it in the bound row's
    ''' ErrorMessage, marks the row Failed and logs it. Rows without errors are left as they are;
    ''' this method never writes Success.
    ''' </summary>
    Private Sub BuildTransactionErrors(ByVal myobResult As ExportResult, ByVal oImageList As ImageList)
        ' Each failed row's full message goes to this named log4net logger at Info level.
        Dim log As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' There is one counter per tab. A category whose Include box is unchecked keeps its count
        ' at 0, so its tab is reset to the plain title at the end.
        Dim oInvoiceErrorCount = 0
        Dim oExpenseErrorCount = 0
        Dim oInventoryErrorCount = 0

        Dim oTransactionView As DataRowView
        Dim oTransactionRow As Transaction
        Dim oExpenseTransactionView As DataRowView
        Dim oExpenseTransactionRow As PSAExpense.ExpenseTransactionRow
        Dim oPurchaseTransactionView As DataRowView
        Dim oPurchaseTransactionRow As PSAInventory.PurchaseTransactionRow

        'Set Unposted Invoices tab
        'Invoices, Inventory, Expenses, Customers, Suppliers
        If chkIncludeInvoices.Checked Then
            For Each oRow As UltraGridRow In grdInvoices.Rows
                Try
                    Dim row = oRow
                    Dim strBuilder As New Text.StringBuilder
                    'Check if exclude is false, and write errors
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        Dim errorBuilder As New Text.StringBuilder
                        ' If no record matches, FirstOrDefault returns Nothing and the Errors
                        ' access on the next line throws. The same happens when the ReferenceID
                        ' cell is Nothing. The Catch at the end of the loop swallows the
                        ' exception, so that row keeps its previous status and is not counted.
                        Dim invoiceItem As ExportResultItem = myobResult.Records.Where(Function(r) String.Equals(r.ReferenceNumber, row.Cells("ReferenceID").Value.ToString())).Select(Function(t) t).FirstOrDefault()
                        If invoiceItem.Errors.Count > 0 Then
                            ' Example: reference INV100 yields "MYOBERR::INV100::Invoice Number
                            ' INV100:", then a line break, the formatted errors and two more line
                            ' breaks. The reference appears twice because {0} is used twice.
                            strBuilder.Append(String.Format("MYOBERR::{0}::Invoice Number {0}:{1}{2}{1}{1}", invoiceItem.ReferenceNumber, Environment.NewLine,
                                                        invoiceItem.FormattedErrors))
                        End If
                        ' Child results are reported only for the Customer and Item tables. Each
                        ' is formatted as "MYOBERR::ref::Customer Card ref - description:"
                        ' followed by its errors; errors on any other table are dropped by Case
                        ' Else.
                        For Each oResultItem In invoiceItem.ChildExportResultItems
                            If oResultItem.Errors.Count > 0 Then
                                Select Case oResultItem.TableName
                                    Case "Customer"
                                        strBuilder.Append(String.Format("MYOBERR::{0}::Customer Card {0} - {1}:{2}{3}{2}{2}", oResultItem.ReferenceNumber,
                                                                    oResultItem.Description, Environment.NewLine, oResultItem.FormattedErrors))
                                    Case "Item"
                                        strBuilder.Append(String.Format("MYOBERR::{0}::Item Number {0} - {1}:{2}{3}{2}{2}", oResultItem.ReferenceNumber,
                                                                    oResultItem.Description, Environment.NewLine, oResultItem.FormattedErrors))
                                    Case Else
                                        'Do nothing; Internal only
                                End Select
                            End If
                        Next
                        If strBuilder.Length > 0 Then
                            errorBuilder.Append(strBuilder.ToString)
                        End If

                        ' errorBuilder holds exactly what strBuilder gathered, so this branch runs
                        ' whenever the header record or any reported child had errors.
                        If errorBuilder.Length > 0 Then
                            'Set Transaction ErrorMessage to error messages
                            oTransactionView = DirectCast(oRow.ListObject, DataRowView)
                            oTransactionRow = DirectCast(oTransactionView.Row, Transaction)
                            oTransactionRow.ErrorMessage = errorBuilder.ToString()

                            ' Grid cells and the typed row are updated together, so the status
                            ' image, the status text and the stored message agree.
                            oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                            oRow.Cells("ExportStatus").Value = "Failed"

                            'Counter
                            oInvoiceErrorCount += 1

                            'Log
                            log.InfoFormat(errorBuilder.ToString)
                        End If

                    End If
                Catch ex As Exception
                    'Nothing to do
                End Try

            Next
        End If 'Invoice

        'Expenses
        If chkIncludeExpenses.Checked Then
            ' Expenses follow the same steps as invoices, but only Supplier child results are
            ' reported. Customer or Item child errors, if any, fall into Case Else and are
            ' dropped.
            For Each oRow As UltraGridRow In grdExpenses.Rows
                Try
                    Dim row = oRow
                    Dim strBuilder As New Text.StringBuilder
                    'Check if exclude is false, and write errors
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        Dim errorBuilder As New Text.StringBuilder
                        Dim expense As ExportResultItem = myobResult.Records.Where(Function(r) String.Equals(r.ReferenceNumber, row.Cells("ReferenceID").Value.ToString())).Select(Function(t) t).FirstOrDefault()
                        If expense.Errors.Count > 0 Then
                            strBuilder.Append(String.Format("MYOBERR::{0}::Expense Number {0}:{1}{2}{1}{1}", expense.ReferenceNumber, Environment.NewLine,
                                                        expense.FormattedErrors))
                        End If
                        For Each oResultItem In expense.ChildExportResultItems
                            If oResultItem.Errors.Count > 0 Then
                                Select Case oResultItem.TableName
                                    Case "Supplier"
                                        strBuilder.Append(String.Format("MYOBERR::{0}::Supplier Card {0} - {1}:{2}{3}{2}{2}", oResultItem.ReferenceNumber,
                                                                    oResultItem.Description, Environment.NewLine, oResultItem.FormattedErrors))
                                    Case Else
                                        'Do nothing; Internal only
                                End Select
                            End If
                        Next
                        If strBuilder.Length > 0 Then
                            errorBuilder.Append(strBuilder.ToString)
                        End If

                        If errorBuilder.Length > 0 Then
                            'Set Expenses ErrorMessage to error messages
                            oExpenseTransactionView = DirectCast(oRow.ListObject, DataRowView)
                            oExpenseTransactionRow = DirectCast(oExpenseTransactionView.Row, PSAExpense.ExpenseTransactionRow)
                            oExpenseTransactionRow.ErrorMessage = errorBuilder.ToString()

                            oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                            oRow.Cells("ExportStatus").Value = "Failed"

                            'Counter
                            oExpenseErrorCount += 1
                            'Log
                            log.InfoFormat(errorBuilder.ToString)
                        End If
                    End If
                Catch ex As Exception
                    'Nothing to do
                End Try
            Next
        End If 'Expenses

        'Inventory
        'Note that a purchase order vendor is not validated
        'the gui controls don't allow invalid selection and in middle tier an empty vendor
        'will be defaulted to the global vendor for purchase
        If chkIncludeInventory.Checked Then
            ' Inventory purchases report both Supplier and Item child results, and the header
            ' record is labelled Purchase Order Number.
            For Each oRow As UltraGridRow In grdInventory.Rows
                Try
                    Dim row = oRow
                    Dim strBuilder As New Text.StringBuilder
                    'Check if exclude is false, and write errors
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        Dim errorBuilder As New Text.StringBuilder
                        Dim purchase As ExportResultItem = myobResult.Records.Where(Function(r) String.Equals(r.ReferenceNumber, row.Cells("ReferenceID").Value.ToString())).Select(Function(t) t).FirstOrDefault()
                        If purchase.Errors.Count > 0 Then
                            strBuilder.Append(String.Format("MYOBERR::{0}::Purchase Order Number {0}:{1}{2}{1}{1}", purchase.ReferenceNumber, Environment.NewLine,
                                                        purchase.FormattedErrors))
                        End If
                        For Each oResultItem In purchase.ChildExportResultItems
                            If oResultItem.Errors.Count > 0 Then
                                Select Case oResultItem.TableName
                                    Case "Supplier"
                                        strBuilder.Append(String.Format("MYOBERR::{0}::Supplier Card {0} - {1}:{2}{3}{2}{2}", oResultItem.ReferenceNumber,
                                                                    oResultItem.Description, Environment.NewLine, oResultItem.FormattedErrors))
                                    Case "Item"
                                        strBuilder.Append(String.Format("MYOBERR::{0}::Item Number {0} - {1}:{2}{3}{2}{2}", oResultItem.ReferenceNumber,
                                                                    oResultItem.Description, Environment.NewLine, oResultItem.FormattedErrors))
                                    Case Else
                                        'Do nothing; Internal only
                                End Select
                            End If
                        Next
                        If strBuilder.Length > 0 Then
                            errorBuilder.Append(strBuilder.ToString)
                        End If

                        If errorBuilder.Length > 0 Then
                            'Set transaction ErrorMessage to error messages
                            oPurchaseTransactionView = DirectCast(oRow.ListObject, DataRowView)
                            oPurchaseTransactionRow = DirectCast(oPurchaseTransactionView.Row, PSAInventory.PurchaseTransactionRow)
                            oPurchaseTransactionRow.ErrorMessage = errorBuilder.ToString()

                            oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                            oRow.Cells("ExportStatus").Value = "Failed"

                            'Counter
                            oInventoryErrorCount += 1

                            'Log
                            log.InfoFormat(errorBuilder.ToString)
                        End If
                    End If
                Catch ex As Exception
                    'Nothing to do
                End Try
            Next
        End If 'Inventory

        ' All three tabs are refreshed even when their category was skipped, so unchecking a
        ' category clears any earlier error suffix from its tab. The expenses tab is addressed by
        ' a literal key and title, while the other two use constants.
        SetTabStatus(utcMain.Tabs.Item(TabKeyInvoices), TabTextInvoices, oInvoiceErrorCount)
        SetTabStatus(utcMain.Tabs.Item("UnpostedExpenses"), "Unposted Expenses", oExpenseErrorCount)
        SetTabStatus(utcMain.Tabs.Item(TabKeyInventory), TabTextInventory, oInventoryErrorCount)

    End Sub

    ''' <summary>
    ''' Sets the Invoice Payments tab header from the payment result list. The LINQ count below is
    ''' the figure SetTabStatus shows, and an empty list gives 0 and a plain black title.
    ''' </summary>
    Private Sub SetTabState(ByVal oInvoicePaymentResult As List(Of InvoiceExportItem))
        'Set Invoice Payment tab
        Dim oErrorCountInvoicePayment As Integer = 0
        oErrorCountInvoicePayment = (From oItem As InvoiceExportItem In oInvoicePaymentResult Where oItem.State <> ImportState.Ignored AndAlso oItem.TransactionError Is Nothing Select oItem).Count()
        SetTabStatus(utcMain.Tabs.Item("InvoicePayments"), "Invoice Payments", oErrorCountInvoicePayment)
    End Sub

    ''' <summary>
    ''' Example: a count of 3 with the name Invoice Payments gives the red title "Invoice Payments
    ''' (3 Errors)", and a count of 0 restores the bare name in black. Any nonzero count, including
    ''' a negative one, takes the red branch. The tab's properties are set in place on the passed
    ''' object.
    ''' </summary>
    Private Sub SetTabStatus(ByRef oTab As UltraTab, ByVal oTabName As String, ByVal oErrorCount As Integer)
        If oErrorCount <> 0 Then
            oTab.Text = $"{oTabName} ({oErrorCount} Errors)"
            oTab.Appearance.ForeColor = Color.Red

        Else
            oTab.Text = oTabName
            oTab.Appearance.ForeColor = Color.Black

        End If
    End Sub

    ''' <summary>
    ''' Expands or collapses only the top-level rows of the grid; rows in deeper bands keep their
    ''' own expanded state.
    ''' </summary>
    Private Sub ExpandChildRow(ByVal oGrid As UltraGrid, ByVal IsExpand As Boolean)
        For Each row As UltraGridRow In oGrid.Rows
            row.Expanded = IsExpand
        Next
    End Sub

    ''' <summary>
    ''' Sets Exclude on every top-level row to the given value. The status and error loops in this
    ''' file read that cell to decide which rows they touch.
    ''' </summary>
    Private Sub ExcludeRow(ByVal oGrid As UltraGrid, ByVal IsExclude As Boolean)
        For Each row As UltraGridRow In oGrid.Rows
            row.Cells("Exclude").Value = IsExclude
        Next
    End Sub
#End Region

#Region "General Functions"

    ''' <summary>
    ''' Chooses the licence label's text, colour and weight from _MyobLicenseDetail. An invalid
    ''' licence always shows Expired in red bold, whatever its date. For a valid one, the days left
    ''' decide: 7.9 or fewer shows red, under 28 shows dark goldenrod, and 28 or more shows plain
    ''' black. Example: 20 days left gives the expiry date in dark goldenrod bold, and 5 days left
    ''' gives a red day count.
    ''' </summary>
    Private Sub SetMyobLicenseWarning()
        If (Not _MyobLicenseDetail.IsValid) Then

            ' {0:d} prints the expiry, converted to local time, in the current culture's short
            ' date pattern.
            Me.lblMyobLicenseExpiry.Text = String.Format("License Expired: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime)
            Me.lblMyobLicenseExpiry.ForeColor = Color.Red
            Me.lblMyobLicenseExpiry.Font = New Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)

        Else

            Dim _ts As TimeSpan
            ' TotalDays keeps the fraction, so 27.5 days left still counts as under 28.
            _ts = Me._MyobLicenseDetail.ExpiryDateUtc.Subtract(Date.UtcNow)
            Dim _d As Double = _ts.TotalDays
            If (_d < 28) Then

                If (Me._MyobLicenseDetail.ExpiryDateUtc.Subtract(Date.UtcNow).TotalDays <= 7.9) = True Then
                    'RED if < 7.9 days and BOLD
                    Me.lblMyobLicenseExpiry.Text = String.Format("License Expires in {0} days", DateDiff(DateInterval.Day, Today, Me._MyobLicenseDetail.ExpiryDateUtc))
                    Me.lblMyobLicenseExpiry.ForeColor = Color.Red
                    Me.lblMyobLicenseExpiry.Font = New Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)
                Else
                    'Darker Yellow if < 28 days and BOLD
                    Me.lblMyobLicenseExpiry.Text = String.Format("License Expires: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime)
                    Me.lblMyobLicenseExpiry.ForeColor = Color.DarkGoldenrod
                    Me.lblMyobLicenseExpiry.Font = New Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Bold)

                End If

            Else

                'Normal if > 28 days and not BOLD
                Me.lblMyobLicenseExpiry.Text = String.Format("License Expires: {0:d}", Me._MyobLicenseDetail.ExpiryDateUtc.ToLocalTime)
                Me.lblMyobLicenseExpiry.ForeColor = Color.Black
                ' Regular style is set explicitly, so a bold font left on this label by an earlier
                ' call is undone. Each branch builds a new Font from the label's current one.
                Me.lblMyobLicenseExpiry.Font = New Font(Me.lblMyobLicenseExpiry.Font, FontStyle.Regular)
            End If

        End If

    End Sub

    Private Sub UpdateInvoicePaymentTotals()
        Try
            ' Painting and row synchronisation are suspended while all rows are written. The
            ' Finally below resumes both even if a conversion throws, so the grid is not left
            ' frozen.
            Me.grdInvoicePayments.BeginUpdate()
            Me.grdInvoicePayments.SuspendRowSynchronization()

            Dim orowTaxExclusiveLineAmount As UltraGridColumn
            Dim orowTaxInclusiveLineAmount As UltraGridColumn
            Dim orowTotalTax As UltraGridColumn

            ' Columns are resolved once from band 0 and then read for each row with GetCellValue.
            ' orowTaxInclusiveLineAmount holds the TotalLines column, and
            ' orowTaxExclusiveLineAmount holds TaxExclusiveFreight.
            orowTaxInclusiveLineAmount = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TotalLines")
            orowTaxExclusiveLineAmount = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TaxExclusiveFreight")
            orowTotalTax = Me.grdInvoicePayments.DisplayLayout.Bands(0).Columns("TotalTax")

            For Each orowDetail As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdInvoicePayments.Rows
                Dim dblTotalLineAmount As Double
                Dim dblTotalTaxAmount As Double
                Dim dblTaxExclusiveAmount As Double

                dblTotalLineAmount = Convert.ToDouble(orowDetail.GetCellValue(orowTaxInclusiveLineAmount))
                dblTaxExclusiveAmount = Convert.ToDouble(orowDetail.GetCellValue(orowTaxExclusiveLineAmount))
                dblTotalTaxAmount = Convert.ToDouble(orowDetail.GetCellValue(orowTotalTax))

                orowDetail.Cells("Total").Value = dblTotalLineAmount + dblTaxExclusiveAmount + dblTotalTaxAmount


            Next
        Finally
            Me.grdInvoicePayments.EndUpdate()
            Me.grdInvoicePayments.ResumeRowSynchronization()
        End Try

    End Sub

#End Region

#Region "Save Configuration"

    ''' <summary>
    ''' Writes the six export-option combo values to the saved configuration and to
    ''' Helper.Configuration. It does nothing while _FormPopulating or _ClickFromConfigurationForm
    ''' is set, so changes made under either flag are not saved.
    ''' </summary>
    Private Sub UpdateConfigFile()
        If Not _ClickFromConfigurationForm Then
            If Not _FormPopulating Then
                Dim oConfiguration As Configuration

                ' The file is reloaded rather than built from Helper.Configuration, so settings
                ' this method does not touch keep the values stored in the file.
                oConfiguration = LoadConfiguration(Me._configname, "")

                'PSA Config => MYOB
                If IsNothing(oConfiguration) Then Throw New ArgumentNullException("oConfiguration")
                ' Each combo must have a Value; a Nothing value makes ToString throw
                ' NullReferenceException before anything is saved.
                oConfiguration.ExportInvoiceAs = Me.cboInvoiceExportOptions.Value.ToString
                oConfiguration.ExportSalesAS = Me.cboExportSales.Value.ToString
                oConfiguration.ExportExpenseAs = Me.cboExpenseExportOptions.Value.ToString
                oConfiguration.ExportServicePurchaseExpensesAs = Me.cboExportExpenses.Value.ToString
                oConfiguration.ExportInventoryAS = Me.cboPurchaseExportOptions.Value.ToString
                oConfiguration.ExportPurchasesAS = Me.cboExportPurchases.Value.ToString

                ' Saving comes before replacing Helper.Configuration, so if the save throws, the
                ' form keeps its previous configuration object.
                SaveConfiguration(oConfiguration, Me._configname)

                'update configuration object to main form
                Helper.Configuration = oConfiguration
            End If

        End If

    End Sub

#End Region

End Class
