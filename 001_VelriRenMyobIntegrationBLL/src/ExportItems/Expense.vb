' Expense parent whose ExpenseItem list starts empty and can be filled but never replaced.
Namespace ExportItems
Public Class Expense
    Private _ExpenseItems As New List(Of ExpenseItem)
    Public ReadOnly Property ExpenseItems() As List(Of ExpenseItem)
        Get
            Return _ExpenseItems
        End Get
    End Property
End Class

End Namespace
