''' <summary>
''' Groups two enums: a forward or backward direction, and data-source kinds whose first member
''' NotSet is zero, the value any unassigned field holds.
''' </summary>
Public Class Enums

    Public Enum ListDirection
        Forward
        Backward
    End Enum

    Public Enum DatasourceNameEnum
        NotSet
        Customer
        ItemsFromInventory
        ItemsFromInvoices
        Vendor
        VendorFromExpenses
        ItemPurchasesFromInventory
        ItemSalesFromInvoices
        ServicePurchasesFromInventory
        ServiceSalesFromInvoices
        ServicePurchasesFromExpenses
    End Enum

End Class
