''' <summary>
''' Program 2's export also passes the per-document error logs. The window shows the counts and
''' totals as program 1's does; the logs go to the log file.
''' </summary>
Partial Class frmExportToMYOBResult

    Public Sub setFormData(ByVal BatchNumber As String, ByVal InvoiceNumberOfSuccess As Int32, ByVal InvoiceNumberOfFail As Int32,
                            ByVal InvoiceTotalAmountSuccess As String, ByVal InvoiceTotalAmountFail As String,
                            ByVal ExpenseNumberOfSuccess As Int32, ByVal ExpenseNumberOfFail As Int32,
                            ByVal ExpenseTotalAmountSuccess As String, ByVal ExpenseTotalAmountFail As String,
                            ByVal ProcurementNumberOfSuccess As Int32, ByVal ProcurementNumberOfFail As Int32,
                            ByVal ProcurementTotalAmountSuccess As String, ByVal ProcurementTotalAmountFail As String,
                            ByVal bDisplayInvoice As Boolean, ByVal bDisplayExpenses As Boolean, ByVal bDisplayProcurement As Boolean,
                            ByVal InvoiceLog As String, ByVal ExpenseLog As String, ByVal ProcurementLog As String)
        ' The window is filled before any logging, so its counts and totals are already shown if a
        ' log write throws afterwards.
        setFormData(BatchNumber, InvoiceNumberOfSuccess, InvoiceNumberOfFail, InvoiceTotalAmountSuccess, InvoiceTotalAmountFail,
                    ExpenseNumberOfSuccess, ExpenseNumberOfFail, ExpenseTotalAmountSuccess, ExpenseTotalAmountFail,
                    ProcurementNumberOfSuccess, ProcurementNumberOfFail, ProcurementTotalAmountSuccess, ProcurementTotalAmountFail,
                    bDisplayInvoice, bDisplayExpenses, bDisplayProcurement)
        ' Uses the same logger name as frmMain's per-row error logging, so both write under one
        ' logger.
        Dim logger As log4net.ILog = log4net.LogManager.GetLogger("VelriRen.MyobIntegration.Core")
        ' The three logs are written in a fixed order: invoice, expense, then procurement.
        For Each exportLog As String In {InvoiceLog, ExpenseLog, ProcurementLog}
            ' Logs that are Nothing, empty or only whitespace are skipped. Each other log is
            ' trimmed, so leading or trailing blank lines are not written.
            If Not String.IsNullOrWhiteSpace(exportLog) Then logger.Info(exportLog.Trim())
        Next
    End Sub

End Class
