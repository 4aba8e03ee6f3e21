' Purchase line: inherited price and quantity fields plus a back-link to its Purchase, set
' separately from that parent's list.
Namespace ExportItems
Public Class PurchaseItem
    Inherits TransactionDetailBase

    Private _Purchase As Purchase
    Public Property Purchase() As Purchase
        Get
            Return _Purchase
        End Get
        Set(ByVal value As Purchase)
            _Purchase = value
        End Set
    End Property

End Class
End Namespace
