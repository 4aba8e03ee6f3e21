' Invoice line: inherited price and quantity fields plus a back-link to its Invoice, set
' separately from that parent's list.
Namespace ExportItems
Public Class InvoiceItem
    Inherits TransactionDetailBase

    Private _Invoice As Invoice
    Public Property Invoice() As Invoice
        Get
            Return _Invoice
        End Get
        Set(ByVal value As Invoice)
            _Invoice = value
        End Set
    End Property

End Class

End Namespace
