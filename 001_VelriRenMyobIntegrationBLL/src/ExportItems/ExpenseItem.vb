' Expense line: inherited price and quantity fields plus a back-link to its Expense, set
' separately from that parent's list.
Namespace ExportItems
Public Class ExpenseItem
    Inherits TransactionDetailBase

    Private _Expense As Expense
    Public Property Expense() As Expense
        Get
            Return _Expense
        End Get
        Set(ByVal value As Expense)
            _Expense = value
        End Set
    End Property

End Class
End Namespace
