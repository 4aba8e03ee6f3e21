''' <summary>
''' How each kind of PSA document is written into MYOB.
''' </summary>
Public Class Enums
    Public Enum InvoiceExportOptions
        ItemSales
        ServiceSales
    End Enum

    Public Enum ExpenseExportOptions
        ServicePurchases
    End Enum

    Public Enum PurchaseExportOptions
        ItemPurchases
        ServicePurchases
    End Enum
End Class
