' The line amounts program 1's export works out (MyobExport.PreCalculateInvoiceAmounts and PreCalculateInventoryAmounts) for the records it writes.
Partial Public Class PSAInvoice
    Partial Public Class TransactionDetailRow
        Public Property MYOBQuantity As Decimal
        Public Property MYOBDiscount As Decimal
    End Class
End Class

Partial Public Class PSAInventory
    Partial Public Class PurchaseDetailRow
        Public Property MYOBQuantity As Decimal
    End Class
End Class
