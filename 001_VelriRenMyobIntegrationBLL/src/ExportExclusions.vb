' Holds three lists of rows to leave out of an export: invoice transactions, inventory purchase
' transactions and expense transactions, each typed as a dataset row from the imported namespace.
Imports VelriRen.MyobLiveIntegration.CW

Public Class ExportExclusions

    Public Sub New()

    End Sub

    Private _Invoices As New List(Of PSAInvoice.TransactionRow)
    Public Property Invoices() As List(Of PSAInvoice.TransactionRow)
        Get
            Return _Invoices
        End Get
        Set(ByVal Value As List(Of PSAInvoice.TransactionRow))
            _Invoices = Value
        End Set
    End Property

    Private _Purchases As New List(Of PSAInventory.PurchaseTransactionRow)
    Public Property Purchases() As List(Of PSAInventory.PurchaseTransactionRow)
        Get
            Return _Purchases
        End Get
        Set(ByVal Value As List(Of PSAInventory.PurchaseTransactionRow))
            _Purchases = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the two lists above, this one starts as Nothing, so reading Expenses before any
    ''' assignment returns Nothing rather than an empty list.
    ''' </summary>
    Private _Expenses As List(Of PSAExpense.ExpenseTransactionRow)
    Public Property Expenses() As List(Of PSAExpense.ExpenseTransactionRow)
        Get
            Return _Expenses
        End Get
        Set(ByVal Value As List(Of PSAExpense.ExpenseTransactionRow))
            _Expenses = Value
        End Set
    End Property
End Class
