' After an export run, these form members turn a MYOB result into row and tab status on the main
' form's grids. ResetErrorRowToSuccess marks each non-excluded row of the current screen mode's
' grids as Success and clears its bound ErrorMessage. The BuildTransactionErrors overloads then
' change only rows they match to an error, so calling reset first leaves unmatched rows at
' Success. They store the text on the typed data row behind the grid row and log it. SetTabState
' counts errors per tab and passes the counts to SetTabStatus, which sets each tab's caption and
' colour.
Imports System.ComponentModel
Imports System.Text

Imports Cyvorix.Framework.LicenseValidator
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.BLL.Constants
Imports Cyvorix.Framework.MyobDb
Imports Cyvorix.Framework.MyobDb.WriteModel
Imports Cyvorix.Framework.ProgressProxy
Imports VelriRen.MyobIntegration.WebRequests
Imports VelriRen.MyobIntegration.GUI.VelriRenMyobGUIControl
Imports VelriRen.MyobIntegration.BLL.MyobImport
Imports Cyvorix.Framework.ImprovedDialog
Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Keys and captions for the invoice and inventory tabs. The expenses and invoice payments tabs
    ''' are looked up by inline literals in SetTabState.
    ''' </summary>
    Private Const TabKeyInvoices As String = "UnpostedInvoices"
    Private Const TabKeyInventory As String = "UnpostedInventory"
    Private Const TabTextInvoices As String = "Unposted Invoices"
    Private Const TabTextInventory As String = "Unposted Inventory"

#Region " Designer Controls "

#End Region

    ''' <summary>
    ''' Rows whose Exclude cell is true are skipped, so they keep whatever status they had before.
    ''' Screen modes other than the two handled here change nothing.
    ''' </summary>
    Private Sub ResetErrorRowToSuccess(ByVal oImageList As ImageList)
        Select Case Me._ScreenMode

            ' Export direction: the invoices, expenses and inventory grids are reset, each cast to
            ' its own typed row class.
            Case ScreenModeEnum.VelrirenToMYOB
                For Each oRow In Me.grdInvoices.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        ' The grid row's ListObject is the DataRowView it is bound to, and its Row
                        ' is the typed data row. Clearing ErrorMessage there keeps the underlying
                        ' data in step with the Success shown in the grid.
                        Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                        Dim oTransactionRow As PSAInvoice.TransactionRow = CType(oGrid.Row, PSAInvoice.TransactionRow)
                        oTransactionRow.ErrorMessage = String.Empty
                    End If
                Next

                For Each oRow In Me.grdExpenses.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                        Dim oTransactionRow As PSAExpense.ExpenseTransactionRow = CType(oGrid.Row, PSAExpense.ExpenseTransactionRow)
                        oTransactionRow.ErrorMessage = String.Empty
                    End If
                Next

                For Each oRow In Me.grdInventory.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                        Dim oTransactionRow As PSAInventory.PurchaseTransactionRow = CType(oGrid.Row, PSAInventory.PurchaseTransactionRow)
                        oTransactionRow.ErrorMessage = String.Empty
                    End If
                Next

            ' Import direction: only the invoice payments grid is shown, so only it is reset.
            Case ScreenModeEnum.MYOBToVelriren
                For Each oRow In Me.grdInvoicePayments.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Success")
                        oRow.Cells("ExportStatus").Value = "Success"

                        Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                        Dim oTransactionRow As Invoice.InvoiceRow = CType(oGrid.Row, Invoice.InvoiceRow)
                        oTransactionRow.ErrorMessage = String.Empty
                    End If
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Matches each MYOB error to invoice, expense and inventory rows. A header error is tied to a
    ''' grid row by record Tag equal to the row's ID cell, compared as strings. A line error is tied
    ''' to a grid row by the ItemNumber or Description of one of its child lines. Matching rows get
    ''' the joined message, a Failed image and status, and a log entry. Rows without a match are not
    ''' touched.
    ''' </summary>
    Private Sub BuildTransactionErrors(ByVal myobResult As MyobResultObject, ByVal oImageList As ImageList)
        Dim oLog As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        Dim nErrorCount As Integer
        nErrorCount = 0

        For Each oRow In Me.grdInvoices.Rows
            ' Header message buffer. It is filled at most once per row and appended after any line
            ' messages.
            Dim sb As New StringBuilder
            If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                Dim sbLineErrors As New StringBuilder

                ' Errors are only searched from inside the child-line loop, so a non-excluded row
                ' with no detail lines never picks up any error, not even a header one.
                For Each dr In oRow.ChildBands("Transaction_TransactionDetail").Rows
                    Dim lineFound As Boolean = False
                    ' Each detail line takes only the first error that matches it, because every
                    ' branch ends with Exit For.
                    For Each oMyobError As MyobError In myobResult.Errors
                        Dim oMyobRecord As MyobRecord = oMyobError.Record
                        ' A header error on the sale record of this invoice stops the search for
                        ' the whole row through lineFound. Line errors already collected for
                        ' earlier detail lines are kept.
                        If (oMyobRecord.Table.TableName = MyobConstants.ItemSalesTable.TableName OrElse oMyobRecord.Table.TableName = MyobConstants.ServiceSalesTable.TableName) AndAlso
                            (String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString())) Then
                            If sb.ToString = String.Empty Then
                                ' The key between MYOBERR:: markers is the invoice number, and it
                                ' appears again in the text. For invoice INV100 with description
                                ' "Bad tax code" this gives "MYOBERR::INV100::Invoice Number:
                                ' 'INV100' Bad tax code" plus a newline.
                                sb.Append(String.Format("MYOBERR::{0}::Invoice Number: '{0}' {1}{2}", Convert.ToString(oMyobRecord.Column("InvoiceNumber").Value), oMyobError.Description, Environment.NewLine))
                            End If
                            lineFound = True
                            Exit For
                        ElseIf oMyobRecord.Table.TableName = MyobConstants.ItemsTable.TableName AndAlso _
                                Convert.ToString(oMyobRecord.Column("ItemNumber").Value) = Convert.ToString(dr.Cells("ItemNumber").Value) Then
                            sbLineErrors.Append(String.Format("MYOBERR::{0}::{0} {1}{2}", Convert.ToString(oMyobRecord.Column("ItemNumber").Value), oMyobError.Description, Environment.NewLine))
                            Exit For
                        ElseIf oMyobRecord.Table.TableName = MyobConstants.ServiceSalesTable.TableName AndAlso _
                            String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString()) AndAlso _
                            Convert.ToString(oMyobRecord.Column("Description").Value) = Convert.ToString(dr.Cells("Description").Value) Then
                            sbLineErrors.Append(String.Format("MYOBERR::{0}::{0} {1}{2}", Convert.ToString(oMyobRecord.Column("Description").Value), oMyobError.Description, Environment.NewLine))
                            Exit For
                        End If
                    Next
                    If lineFound Then
                        Exit For
                    End If
                Next

                ' Line messages come first and the header message last, so a row with both shows
                ' item problems before the invoice-level one.
                If sb.Length > 0 Then
                    sbLineErrors.Append(sb.ToString())
                End If

                If sbLineErrors.Length > 0 Then
                    Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                    Dim oTransactionRow As PSAInvoice.TransactionRow = CType(oGrid.Row, PSAInvoice.TransactionRow)
                    oTransactionRow.ErrorMessage = sbLineErrors.ToString()

                    oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                    oRow.Cells("ExportStatus").Value = "Failed"
                    nErrorCount += 1
                    ' The joined message is passed to InfoFormat as its format string.
                    oLog.InfoFormat(sbLineErrors.ToString())
                End If
            End If
        Next

        nErrorCount = 0
        ' Expense rows: a ServicePurchase error whose Tag equals the row ID is a header error
        ' labelled with the PO number. There is no Items-table branch here.
        For Each oRow In Me.grdExpenses.Rows
            Dim sb As New StringBuilder
            If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                Dim sbLineErrors As New StringBuilder

                For Each dr In oRow.ChildBands("ExpenseTransaction_ExpenseDetail").Rows
                    Dim lineFound As Boolean = False
                    For Each oMyobError As MyobError In myobResult.Errors
                        Dim oMyobRecord As MyobRecord = oMyobError.Record
                        If oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName AndAlso _
                            String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString()) Then
                            If sb.ToString = String.Empty Then
                                sb.Append(String.Format("MYOBERR::{0}::PO#: '{0}' {1}{2}", Convert.ToString(oMyobRecord.Column("PurchaseNumber").Value), oMyobError.Description, Environment.NewLine))
                            End If
                            lineFound = True
                            Exit For
                        ElseIf oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName AndAlso String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString()) AndAlso _
                                Convert.ToString(oMyobRecord.Column("Description").Value) = Convert.ToString(dr.Cells("Description").Value) Then
                            sbLineErrors.Append(String.Format("MYOBERR::{0}::{0} {1}{2}", Convert.ToString(oMyobRecord.Column("Description").Value), oMyobError.Description, Environment.NewLine))
                            Exit For
                        End If
                    Next
                    If lineFound Then
                        Exit For
                    End If
                Next

                If sb.Length > 0 Then
                    sbLineErrors.Append(sb.ToString())
                End If

                If sbLineErrors.Length > 0 Then
                    Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                    Dim oTransactionRow As PSAExpense.ExpenseTransactionRow = CType(oGrid.Row, PSAExpense.ExpenseTransactionRow)
                    oTransactionRow.ErrorMessage = sbLineErrors.ToString

                    oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                    oRow.Cells("ExportStatus").Value = "Failed"
                    nErrorCount += 1
                    oLog.InfoFormat(sbLineErrors.ToString())
                End If
            End If
        Next

        nErrorCount = 0
        ' Inventory rows: ItemPurchases or ServicePurchase errors tagged with the row ID are
        ' header errors. Items-table errors match detail lines by ItemNumber, the same way as for
        ' invoices.
        For Each oRow In Me.grdInventory.Rows
            Dim sb As New StringBuilder
            If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then

                Dim sbLineErrors As New StringBuilder

                For Each dr In oRow.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                    Dim lineFound As Boolean = False
                    For Each oMyobError As MyobError In myobResult.Errors
                        Dim oMyobRecord As MyobRecord = oMyobError.Record
                        If (oMyobRecord.Table.TableName = MyobConstants.ItemPurchasesTable.TableName OrElse oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName) AndAlso
                            (String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString())) Then
                            If sb.ToString = String.Empty Then
                                sb.Append(String.Format("MYOBERR::{0}::PO#: '{0}' {1}{2}", Convert.ToString(oMyobRecord.Column("PurchaseNumber").Value), oMyobError.Description, Environment.NewLine))
                            End If
                            lineFound = True
                            Exit For
                        ElseIf oMyobRecord.Table.TableName = MyobConstants.ItemsTable.TableName AndAlso Convert.ToString(oMyobRecord.Column("ItemNumber").Value) = Convert.ToString(dr.Cells("ItemNumber").Value) Then
                            sbLineErrors.Append(String.Format("MYOBERR::{0}::{0} {1}{2}", Convert.ToString(oMyobRecord.Column("ItemNumber").Value), oMyobError.Description, Environment.NewLine))
                            Exit For
                        ElseIf oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName AndAlso _
                            String.Equals(oMyobRecord.Tag.ToString(), oRow.Cells("ID").Value.ToString()) AndAlso _
                            Convert.ToString(oMyobRecord.Column("Description").Value) = Convert.ToString(dr.Cells("Description").Value) Then
                            sbLineErrors.Append(String.Format("MYOBERR::{0}::{0} {1}{2}", Convert.ToString(oMyobRecord.Column("Description").Value), oMyobError.Description, Environment.NewLine))
                            Exit For
                        End If
                    Next
                    If lineFound Then
                        Exit For
                    End If
                Next

                If sb.Length > 0 Then
                    sbLineErrors.Append(sb.ToString())
                End If

                If sbLineErrors.Length > 0 Then
                    Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                    Dim oTransactionRow As PSAInventory.PurchaseTransactionRow = CType(oGrid.Row, PSAInventory.PurchaseTransactionRow)
                    oTransactionRow.ErrorMessage = sbLineErrors.ToString

                    oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                    oRow.Cells("ExportStatus").Value = "Failed"
                    nErrorCount += 1
                    oLog.InfoFormat(sbLineErrors.ToString())
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Payment overload. Each non-excluded payment row is matched to an export item by comparing
    ''' the row's ID cell, converted to Int32, with the item's InvoiceRow.ID. When several items
    ''' match, only the first is used. Rows with no match or with FailedExport false are left as
    ''' they are.
    ''' </summary>
    Private Sub BuildTransactionErrors(ByVal oInvoicePaymentResult As List(Of InvoiceExportItem), ByVal oImageList As ImageList)
        Dim oLog As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")

        Dim nErrorCount As Integer
        nErrorCount = 0
        For Each oRow In Me.grdInvoicePayments.Rows
            Dim sb As New StringBuilder
            If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                ' The query is deferred. Count and First each evaluate it against the list again.
                Dim lstInvoice As IEnumerable(Of InvoiceExportItem) = (From oInvoice In oInvoicePaymentResult
                                                                       Where oInvoice.InvoiceRow.ID = Convert.ToInt32(oRow.Cells("ID").Value)
                                                                       Select oInvoice)
                Dim oResult As InvoiceExportItem = Nothing
                If lstInvoice.Count > 0 Then oResult = lstInvoice.First

                If oResult IsNot Nothing AndAlso
                    oResult.FailedExport AndAlso
                    sb.ToString = String.Empty Then
                    ' For invoice number 42 with error text "Locked", this writes
                    ' "MYOBERR::42::Invoice Number '42': Locked" plus a newline.
                    sb.Append(String.Format("MYOBERR::{0}::Invoice Number '{0}': {1}{2}", oResult.InvoiceRow.InvoiceNumber, oResult.ErrorMessage, Environment.NewLine))
                End If

                If sb.Length > 0 Then
                    Dim oGrid As DataRowView = CType(oRow.ListObject, DataRowView)
                    Dim oTransactionRow As Invoice.InvoiceRow = CType(oGrid.Row, Invoice.InvoiceRow)
                    oTransactionRow.ErrorMessage = sb.ToString

                    oRow.Cells("btnExportStatus").ButtonAppearance.Image = oImageList.Images("Failed")
                    oRow.Cells("ExportStatus").Value = "Failed"
                    nErrorCount += 1
                    oLog.InfoFormat(sb.ToString())
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Counts are per error or per matched detail line, not per grid row, so a tab figure can
    ''' differ from the number of rows marked Failed. An Items-table error adds 1 for each matching
    ''' line in both the invoices and inventory grids. For example, item A100 on two invoice lines
    ''' and one purchase line adds 2 to invoices and 1 to inventory.
    ''' </summary>
    Private Sub SetTabState(ByVal myobResult As MyobResultObject)
        Dim nInvoiceErrors As Integer = 0
        Dim nExpenseErrors As Integer
        Dim nInventoryErrors As Integer

        nExpenseErrors = 0
        nInventoryErrors = 0

        For Each oMyobError As MyobError In myobResult.Errors
            Dim oMyobRecord As MyobRecord = oMyobError.Record

            ' Every sales-table error counts for invoices, whatever its Tag holds.
            If oMyobRecord.Table.TableName = MyobConstants.ItemSalesTable.TableName OrElse oMyobRecord.Table.TableName = MyobConstants.ServiceSalesTable.TableName Then
                nInvoiceErrors += 1
            End If

            If oMyobRecord.Table.TableName = MyobConstants.ItemsTable.TableName Then
                For Each oRow In Me.grdInvoices.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then

                        For Each dr In oRow.ChildBands("Transaction_TransactionDetail").Rows
                            If Convert.ToString(oMyobRecord.Column("ItemNumber").Value) = Convert.ToString(dr.Cells("ItemNumber").Value) Then
                                nInvoiceErrors += 1
                            End If
                        Next
                    End If
                Next
            End If

            ' Expense errors are recognised here by a Tag of "E" on a ServicePurchase record.
            ' Inventory errors are recognised by a Tag of "P" on an ItemPurchases or
            ' ServicePurchase record.
            If Convert.ToString(oMyobRecord.Tag) = "E" AndAlso
                oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then nExpenseErrors += 1

            If Convert.ToString(oMyobRecord.Tag) = "P" Then
                If oMyobRecord.Table.TableName = MyobConstants.ItemPurchasesTable.TableName OrElse oMyobRecord.Table.TableName = MyobConstants.ServicePurchaseTable.TableName Then nInventoryErrors += 1
            End If

            If oMyobRecord.Table.TableName = MyobConstants.ItemsTable.TableName Then
                For Each oRow In Me.grdInventory.Rows
                    If Not Convert.ToBoolean(oRow.Cells("Exclude").Value) Then
                        For Each dr In oRow.ChildBands("PurchaseTransaction_PurchaseDetail").Rows
                            If Convert.ToString(oMyobRecord.Column("ItemNumber").Value) = Convert.ToString(dr.Cells("ItemNumber").Value) Then
                                nInventoryErrors += 1
                            End If
                        Next
                    End If
                Next
            End If
        Next

        ' Tabs are fetched by key, so each key must exist in utcMain.Tabs.
        Me.SetTabStatus(Me.utcMain.Tabs(TabKeyInvoices), TabTextInvoices, nInvoiceErrors)
        Me.SetTabStatus(Me.utcMain.Tabs("UnpostedExpenses"), "Unposted Expenses", nExpenseErrors)
        Me.SetTabStatus(Me.utcMain.Tabs(TabKeyInventory), TabTextInventory, nInventoryErrors)
    End Sub

    ''' <summary>
    ''' Payment overload: counts export items that both failed and are of type InvoicePayment.
    ''' Failed items of other types do not raise the count.
    ''' </summary>
    Private Sub SetTabState(ByVal oInvoicePaymentResult As List(Of BLL.MyobImport.InvoiceExportItem))
        Dim nInvoiceErrors As Integer = 0

        nInvoiceErrors = (From item In oInvoicePaymentResult
                           Where item.FailedExport AndAlso
                               item.ExportTransactionType = ExportTransactionTypeEnum.InvoicePayment
                        Select item).Count

        Me.SetTabStatus(Me.utcMain.Tabs("InvoicePayments"), "Invoice Payments", nInvoiceErrors)
    End Sub

    ''' <summary>
    ''' The Integer count is used as a Boolean, so any non-zero value takes the error branch. For
    ''' example, ("Unposted Invoices", 3) shows "Unposted Invoices (3 Errors)" in red, and 0
    ''' restores the plain caption in black.
    ''' </summary>
    Private Sub SetTabStatus(ByRef oTab As Infragistics.Win.UltraWinTabControl.UltraTab, ByVal oTabName As String, ByVal oErrorCount As Integer)
        If oErrorCount Then
            oTab.Text = String.Format("{0} ({1} Errors)", oTabName, oErrorCount)
            oTab.Appearance.ForeColor = Drawing.Color.Red
        Else
            oTab.Text = oTabName
            oTab.Appearance.ForeColor = Drawing.Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Only the grid's top-level rows are set, which expands or collapses their child detail bands.
    ''' </summary>
    Private Sub ExpandChildRow(ByVal oGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal IsExpand As Boolean)
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In oGrid.Rows
            oRow.Expanded = IsExpand
        Next
    End Sub

    ''' <summary>
    ''' Sets the Exclude cell on every top-level row. That cell decides which rows the reset, error
    ''' and tab-count methods skip.
    ''' </summary>
    Private Sub ExcludeRow(ByVal oGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal IsExclude As Boolean)
        For Each oRow As Infragistics.Win.UltraWinGrid.UltraGridRow In oGrid.Rows
            oRow.Cells("Exclude").Value = IsExclude
        Next
    End Sub
End Class
