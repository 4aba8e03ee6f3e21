' Purchase parent whose PurchaseItem list starts empty and can be filled but never replaced.
Namespace ExportItems
Public Class Purchase
    Private _PurchaseItems As New List(Of PurchaseItem)
    Public ReadOnly Property PurchaseItems() As List(Of PurchaseItem)
        Get
            Return _PurchaseItems
        End Get
    End Property
End Class

End Namespace
