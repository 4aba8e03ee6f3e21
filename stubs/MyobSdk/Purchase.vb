' Stand-in for the MYOB AccountRight SDK: the purchase contracts (bills and purchase orders).
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Purchase

    ''' <summary>
    ''' The fields every purchase shares; read through BillService as one list of all bill kinds.
    ''' </summary>
    Public Class Bill
        Inherits BaseEntity
        ''' <summary>
        ''' Only these shared fields exist here; the SDK's Bill also carries others, such as Status,
        ''' Terms and BalanceDueAmount, which this stub cannot read or set.
        ''' </summary>
        Public Property Number As String
        Public Property [Date] As DateTime
        Public Property Supplier As SupplierLink
        Public Property SupplierInvoiceNumber As String
        Public Property IsTaxInclusive As Boolean
        Public Property Comment As String
        Public Property JournalMemo As String
        Public Property TotalTax As Decimal
        Public Property TotalAmount As Decimal
    End Class

    Public Class ItemBill
        Inherits Bill
        Public Property Lines As IList(Of ItemBillLine)
    End Class

    Public Class ServiceBill
        Inherits Bill
        Public Property Lines As IList(Of ServiceBillLine)
    End Class

    Public Class PurchaseOrder
        Inherits Bill
    End Class

    Public Class ItemPurchaseOrder
        Inherits PurchaseOrder
        Public Property Lines As IList(Of ItemPurchaseOrderLine)
    End Class

    Public Class ServicePurchaseOrder
        Inherits PurchaseOrder
        Public Property Lines As IList(Of ServicePurchaseOrderLine)
    End Class

    Public Class ItemBillLine
        Public Property Description As String
        Public Property Item As ItemLink
        Public Property BillQuantity As Decimal
        Public Property UnitPrice As Decimal
        Public Property Total As Decimal
        Public Property Job As JobLink
        Public Property TaxCode As TaxCodeLink
    End Class

    Public Class ServiceBillLine
        Public Property Description As String
        Public Property Account As AccountLink
        Public Property Total As Decimal
        Public Property Job As JobLink
        Public Property TaxCode As TaxCodeLink
    End Class

    Public Class ItemPurchaseOrderLine
        Inherits ItemBillLine
    End Class

    Public Class ServicePurchaseOrderLine
        Inherits ServiceBillLine
    End Class

End Namespace
