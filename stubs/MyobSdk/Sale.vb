' Stand-in for the MYOB AccountRight SDK: the sale contracts (invoices, orders, customer payments, credit settlements).
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger
Imports MYOB.AccountRight.SDK.Contracts.Version2.Inventory

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Sale

    ''' <summary>
    ''' The fields every sale shares; read through InvoiceService as one list of all invoice kinds.
    ''' </summary>
    Public Class Invoice
        Inherits BaseEntity
        ''' <summary>
        ''' Only these shared fields exist here; the SDK's Invoice also carries others, such as
        ''' Status, Terms and BalanceDueAmount.
        ''' </summary>
        Public Property Number As String
        Public Property [Date] As DateTime
        Public Property Customer As CustomerLink
        Public Property CustomerPurchaseOrderNumber As String
        Public Property Salesperson As EmployeeLink
        Public Property IsTaxInclusive As Boolean
        Public Property Comment As String
        Public Property JournalMemo As String
        Public Property TotalTax As Decimal
        Public Property TotalAmount As Decimal
    End Class

    Public Class ItemInvoice
        Inherits Invoice
        Public Property Lines As IList(Of ItemInvoiceLine)
    End Class

    Public Class ServiceInvoice
        Inherits Invoice
        Public Property Lines As IList(Of ServiceInvoiceLine)
    End Class

    Public Class Order
        Inherits Invoice
    End Class

    Public Class ItemOrder
        Inherits Order
        Public Property Lines As IList(Of ItemOrderLine)
    End Class

    Public Class ServiceOrder
        Inherits Order
        Public Property Lines As IList(Of ServiceOrderLine)
    End Class

    Public Class ItemInvoiceLine
        Public Property Description As String
        Public Property Item As ItemLink
        Public Property ShipQuantity As Decimal
        Public Property UnitPrice As Decimal
        Public Property Total As Decimal
        Public Property Job As JobLink
        Public Property TaxCode As TaxCodeLink
    End Class

    Public Class ServiceInvoiceLine
        Public Property Description As String
        Public Property Account As AccountLink
        Public Property Total As Decimal
        Public Property Job As JobLink
        Public Property TaxCode As TaxCodeLink
    End Class

    Public Class ItemOrderLine
        Inherits ItemInvoiceLine
    End Class

    Public Class ServiceOrderLine
        Inherits ServiceInvoiceLine
    End Class

    ''' <summary>
    ''' A customer payment; Invoices holds the amount applied to each invoice it pays.
    ''' </summary>
    Public Class CustomerPayment
        Inherits BaseEntity
        ''' <summary>
        ''' The SDK's CustomerPayment also names the deposit account and payment method, which this
        ''' stub leaves out.
        ''' </summary>
        Public Property [Date] As DateTime
        Public Property Customer As CustomerLink
        Public Property AmountReceived As Decimal
        Public Property Invoices As IList(Of CustomerPaymentLine)
    End Class

    Public Class CustomerPaymentLine
        Public Property UID As Guid
        Public Property Number As String
        Public Property AmountApplied As Decimal
    End Class

    Public Enum CreditSettlementLineType
        Invoice
        Order
    End Enum

    ''' <summary>
    ''' A customer credit applied to invoices.
    ''' </summary>
    Public Class CreditSettlement
        Inherits BaseEntity
        Public Property [Date] As DateTime
        Public Property Customer As CustomerLink
        Public Property Lines As IList(Of CreditSettlementLine)
    End Class

    Public Class CreditSettlementLine
        Public Property Type As CreditSettlementLineType
        Public Property UID As Guid
        Public Property Number As String
        Public Property AmountApplied As Decimal
    End Class

End Namespace
