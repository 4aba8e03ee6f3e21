' Invoice parent whose InvoiceItem list starts empty and can be filled but never replaced.
Namespace ExportItems
Public Class Invoice
    Private _InvoiceItems As New List(Of InvoiceItem)
    Public ReadOnly Property InvoiceItems() As List(Of InvoiceItem)
        Get
            Return _InvoiceItems
        End Get
    End Property

End Class

End Namespace
