''' <summary>
''' The export choices of the main window and the saved configuration, added to the shared Enums
''' (Enums.vb). Member order matches CW.Enums, which the PSA validators take.
''' </summary>
Partial Public Class Enums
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
