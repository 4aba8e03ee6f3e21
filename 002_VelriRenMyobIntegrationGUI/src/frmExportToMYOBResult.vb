' Shows the outcome of one export batch to MYOB, with document counts and preformatted totals for
' invoices, expenses and procurements. A caller fills the form through setFormData, which resets
' the layout, writes the labels, and then collapses the panes for categories the caller chose not
' to display. The close button only dismisses the form.
Imports Infragistics.Win.UltraWinGrid
Imports VelriRen.MyobIntegration.BLL
Imports VelriRen.MyobIntegration.WebRequests

Public Class frmExportToMYOBResult

    ''' <summary>
    ''' Totals arrive as already-formatted text and are shown unchanged after a "Total: " prefix, so
    ''' any currency or rounding format is set by the caller.
    ''' </summary>
    Public Sub setFormData(ByVal BatchNumber As String, ByVal InvoiceNumberOfSuccess As Int32, ByVal InvoiceNumberOfFail As Int32, _
                            ByVal InvoiceTotalAmountSuccess As String, ByVal InvoiceTotalAmountFail As String, _
                            ByVal ExpenseNumberOfSuccess As Int32, ByVal ExpenseNumberOfFail As Int32, _
                            ByVal ExpenseTotalAmountSuccess As String, ByVal ExpenseTotalAmountFail As String, _
                            ByVal ProcurementNumberOfSuccess As Int32, ByVal ProcurementNumberOfFail As Int32, _
                            ByVal ProcurementTotalAmountSuccess As String, ByVal ProcurementTotalAmountFail As String, _
                            ByVal bDisplayInvoice As Boolean, ByVal bDisplayExpenses As Boolean, ByVal bDisplayProcurement As Boolean)

        ' Restoring visibility and expanding every pane first lets the same form instance be
        ' filled again without keeping panes collapsed by an earlier call.
        InvoicesResultPanel.Visible = True
        ExpensesResultPanel.Visible = True
        ProcurementsResultPanel.Visible = True

        SplitContainer1.Panel1Collapsed = False
        SplitContainer1.Panel2Collapsed = False
        SplitContainer2.Panel1Collapsed = False
        SplitContainer2.Panel2Collapsed = False
        'Set the batch number
        lblResultBatchNumber.Text = BatchNumber

        'Set the docs number
        lblInvoiceSuccessDocs.Text = Convert.ToString(InvoiceNumberOfSuccess) & " document(s)"
        lblExpenseSuccessDocs.Text = Convert.ToString(ExpenseNumberOfSuccess) & " document(s)"
        lblProcurementSuccessDocs.Text = Convert.ToString(ProcurementNumberOfSuccess) & " document(s)"

        lblInvoiceFailDocs.Text = Convert.ToString(InvoiceNumberOfFail) & " document(s)"
        lblExpenseFailDocs.Text = Convert.ToString(ExpenseNumberOfFail) & " document(s)"
        lblProcurementFailDocs.Text = Convert.ToString(ProcurementNumberOfFail) & " document(s)"

        ' Each status icon shows only for a nonzero count; with 0 failures the fail label still
        ' reads "0 document(s)" but has no icon.
        lblInvoiceTotalAmountSuccessIcon.Visible = InvoiceNumberOfSuccess > 0
        lblExpenseTotalAmountSuccessIcon.Visible = ExpenseNumberOfSuccess > 0
        lblProcurementTotalAmountSuccessIcon.Visible = ProcurementNumberOfSuccess > 0

        lblInvoiceTotalAmountFailIcon.Visible = InvoiceNumberOfFail > 0
        lblExpenseTotalAmountFailIcon.Visible = ExpenseNumberOfFail > 0
        lblProcurementTotalAmountFailIcon.Visible = ProcurementNumberOfFail > 0

        'Set the total amount (success and fail)
        lblInvoiceTotalAmountSuccess.Text = "Total: " & InvoiceTotalAmountSuccess
        lblExpenseTotalAmountSuccess.Text = "Total: " & ExpenseTotalAmountSuccess
        lblProcurementTotalAmountSuccess.Text = "Total: " & ProcurementTotalAmountSuccess
        lblInvoiceTotalAmountFail.Text = "Total: " & InvoiceTotalAmountFail
        lblExpenseTotalAmountFail.Text = "Total: " & ExpenseTotalAmountFail
        lblProcurementTotalAmountFail.Text = "Total: " & ProcurementTotalAmountFail

        ' Each flag collapses its own pane independently; invoices live in SplitContainer1's first
        ' panel, expenses and procurements in SplitContainer2's two panels.
        If Not bDisplayInvoice Then
            SplitContainer1.Panel1Collapsed = True
        End If

        If Not bDisplayExpenses Then
            SplitContainer2.Panel1Collapsed = True
        End If

        If Not bDisplayProcurement Then
            SplitContainer2.Panel2Collapsed = True
        End If

        ' SplitContainer1's second panel is collapsed only when both SplitContainer2 panes are
        ' hidden; for example, invoices only (True, False, False) leaves just the invoice pane.
        If Not bDisplayExpenses AndAlso Not bDisplayProcurement Then
            SplitContainer1.Panel2Collapsed = True
        End If


    End Sub



    ''' <summary>
    ''' Closing ends the form without returning any result to the caller.
    ''' </summary>
    Private Sub btnCloseExportToMYOBResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloseExportToMYOBResult.Click
        Me.Close()
    End Sub
End Class
