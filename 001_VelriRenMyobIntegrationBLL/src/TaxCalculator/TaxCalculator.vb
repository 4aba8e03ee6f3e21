' Groups line items by TaxId and works out each group's tax once, on the group's summed ex-tax
' amount rounded to cents. It then pushes any rounding difference into the item added last, so
' that item tax and inc-tax amounts add up to the group totals. The ITaxItem adapters wrap expense
' detail, purchase detail and invoice transaction detail rows, and setting an amount writes
' straight into the wrapped row. Callers add every item through AddTaxItem and then call
' CalculateTax. Items added after that call are not reflected until CalculateTax runs again.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports VelriRen.MyobIntegration.BLL.TaxCalculator

Namespace TaxCalculator
''' <summary>
''' Common view of a detail row for the calculator; the id and rate are fixed at construction, while
''' the three amounts can be rewritten by TaxGroup.Calculate.
''' </summary>
Public Interface ITaxItem
    ReadOnly Property TaxId() As String
    ReadOnly Property TaxRate() As Decimal
    Property AmountExTax() As Decimal
    Property AmountIncTax() As Decimal
    Property AmountTax() As Decimal
End Interface

''' <summary>
''' Adapts an expense detail row; the amount properties read and write the row's MYOB columns
''' directly, so any change the calculator makes lands on that row.
''' </summary>
Public Class ExpenseTaxItem
    Implements ITaxItem

    Dim _ExpenseDetail As WebRequests.PSAExpense.ExpenseDetailRow = Nothing
    Dim _TaxId As String
    Dim _TaxRate As Decimal

    Public Sub New(Item As WebRequests.PSAExpense.ExpenseDetailRow, TaxId As String, TaxRate As Decimal)
        MyBase.New()

        If Item Is Nothing Then Throw New ArgumentNullException("Item")

        Me._ExpenseDetail = Item
        Me._TaxId = TaxId
        Me._TaxRate = TaxRate
    End Sub

    Public ReadOnly Property TaxId() As String Implements ITaxItem.TaxId
        Get
            Return Me._TaxId
        End Get
    End Property
    Public ReadOnly Property TaxRate() As Decimal Implements ITaxItem.TaxRate
        Get
            Return Me._TaxRate
        End Get
    End Property
    Public Property AmountExTax() As Decimal Implements ITaxItem.AmountExTax
        Get
            Return Me._ExpenseDetail.MYOBExTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._ExpenseDetail.MYOBExTaxTotal = Value
        End Set
    End Property
    Public Property AmountIncTax() As Decimal Implements ITaxItem.AmountIncTax
        Get
            Return Me._ExpenseDetail.MYOBIncTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._ExpenseDetail.MYOBIncTaxTotal = Value
        End Set
    End Property
    Public Property AmountTax() As Decimal Implements ITaxItem.AmountTax
        Get
            Return Me._ExpenseDetail.MYOBTax
        End Get
        Set(ByVal Value As Decimal)
            Me._ExpenseDetail.MYOBTax = Value
        End Set
    End Property

End Class

''' <summary>
''' Same adapter for a purchase detail row, with no side effects on set beyond the column itself.
''' </summary>
Public Class InventoryTaxItem
    Implements ITaxItem

    Dim _PurchaseDetail As WebRequests.PSAInventory.PurchaseDetailRow = Nothing
    Dim _TaxId As String
    Dim _TaxRate As Decimal

    Public Sub New(Item As WebRequests.PSAInventory.PurchaseDetailRow, TaxId As String, TaxRate As Decimal)
        MyBase.New()

        If Item Is Nothing Then Throw New ArgumentNullException("Item")

        Me._PurchaseDetail = Item
        Me._TaxId = TaxId
        Me._TaxRate = TaxRate
    End Sub

    Public ReadOnly Property TaxId() As String Implements ITaxItem.TaxId
        Get
            Return Me._TaxId
        End Get
    End Property
    Public ReadOnly Property TaxRate() As Decimal Implements ITaxItem.TaxRate
        Get
            Return Me._TaxRate
        End Get
    End Property
    Public Property AmountExTax() As Decimal Implements ITaxItem.AmountExTax
        Get
            Return Me._PurchaseDetail.MYOBExTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._PurchaseDetail.MYOBExTaxTotal = Value
        End Set
    End Property
    Public Property AmountIncTax() As Decimal Implements ITaxItem.AmountIncTax
        Get
            Return Me._PurchaseDetail.MYOBIncTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._PurchaseDetail.MYOBIncTaxTotal = Value
        End Set
    End Property
    Public Property AmountTax() As Decimal Implements ITaxItem.AmountTax
        Get
            Return Me._PurchaseDetail.MYOBTax
        End Get
        Set(ByVal Value As Decimal)
            Me._PurchaseDetail.MYOBTax = Value
        End Set
    End Property

End Class

''' <summary>
''' Adapter for an invoice transaction line; unlike the other adapters, setting an ex-tax or inc-tax
''' total also recomputes the matching unit price.
''' </summary>
Public Class InvoiceTaxItem
    Implements ITaxItem

    Dim _InvoiceDetail As WebRequests.PSAInvoice.TransactionDetailRow = Nothing
    Dim _TaxId As String
    Dim _TaxRate As Decimal

    Public Sub New(Item As WebRequests.PSAInvoice.TransactionDetailRow, TaxId As String, TaxRate As Decimal)
        MyBase.New()

        If Item Is Nothing Then Throw New ArgumentNullException("Item")

        Me._InvoiceDetail = Item
        Me._TaxId = TaxId
        Me._TaxRate = TaxRate
    End Sub

    Public ReadOnly Property TaxId() As String Implements ITaxItem.TaxId
        Get
            Return Me._TaxId
        End Get
    End Property
    Public ReadOnly Property TaxRate() As Decimal Implements ITaxItem.TaxRate
        Get
            Return Me._TaxRate
        End Get
    End Property
    Public Property AmountExTax() As Decimal Implements ITaxItem.AmountExTax
        Get
            Return Me._InvoiceDetail.MYOBExTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._InvoiceDetail.MYOBExTaxTotal = Value
            If Me._InvoiceDetail.Quantity <> Decimal.Zero Then
                ' The unit price is the total divided by the quantity, rounded to cents with
                ' halves away from zero: a total of 30.00 over quantity 7 gives 4.2857..., stored
                ' as 4.29; with zero quantity the price is left as it was.
                Me._InvoiceDetail.MYOBExTaxPrice = Decimal.Round(Me._InvoiceDetail.MYOBExTaxTotal / Me._InvoiceDetail.Quantity, 2, MidpointRounding.AwayFromZero)
            End If
        End Set
    End Property
    Public Property AmountIncTax() As Decimal Implements ITaxItem.AmountIncTax
        Get
            Return Me._InvoiceDetail.MYOBIncTaxTotal
        End Get
        Set(ByVal Value As Decimal)
            Me._InvoiceDetail.MYOBIncTaxTotal = Value
            If Me._InvoiceDetail.Quantity <> Decimal.Zero Then
                ' Same derivation for the inc-tax unit price, so price times quantity can differ
                ' from the stored total by rounding.
                Me._InvoiceDetail.MYOBIncTaxPrice = Decimal.Round(Me._InvoiceDetail.MYOBIncTaxTotal / Me._InvoiceDetail.Quantity, 2, MidpointRounding.AwayFromZero)
            End If
        End Set
    End Property
    Public Property AmountTax() As Decimal Implements ITaxItem.AmountTax
        Get
            Return Me._InvoiceDetail.MYOBTax
        End Get
        Set(ByVal Value As Decimal)
            Me._InvoiceDetail.MYOBTax = Value
        End Set
    End Property

End Class
End Namespace

Namespace TaxCalculator
Public Class TaxCalculator

    ''' <summary>
    ''' Collects the items that share one TaxId and computes their combined tax.
    ''' </summary>
    Private Class TaxGroup
        Public Sub New()
            MyBase.New()
        End Sub
        Dim _TaxId As String
        Public Property TaxId() As String
            Get
                Return Me._TaxId
            End Get
            Set(ByVal Value As String)
                Me._TaxId = Value
            End Set
        End Property
        Dim _TaxRate As Decimal
        Public Property TaxRate() As Decimal
            Get
                Return Me._TaxRate
            End Get
            Set(ByVal Value As Decimal)
                Me._TaxRate = Value
            End Set
        End Property

        Dim _TotalAmountEx As Decimal
        Public Property TotalAmountEx() As Decimal
            Get
                Return Me._TotalAmountEx
            End Get
            Set(ByVal Value As Decimal)
                Me._TotalAmountEx = Value
            End Set
        End Property
        Dim _TotalAmountTax As Decimal
        Public Property TotalAmountTax() As Decimal
            Get
                Return Me._TotalAmountTax
            End Get
            Set(ByVal Value As Decimal)
                Me._TotalAmountTax = Value
            End Set
        End Property
        Dim _TotalAmountInc As Decimal
        Public Property TotalAmountInc() As Decimal
            Get
                Return Me._TotalAmountInc
            End Get
            Set(ByVal Value As Decimal)
                Me._TotalAmountInc = Value
            End Set
        End Property
        ''' <summary>
        ''' The most recently added item; Calculate uses it to absorb rounding differences.
        ''' </summary>
        Dim _LastTaxItem As ITaxItem = Nothing
        Dim _TaxItems As New List(Of ITaxItem)
        Public Sub AddItem(Item As ITaxItem)
            If Item Is Nothing Then Throw New ArgumentNullException("Item")

            ' Adding the same item twice stores it twice, so its amounts count twice in the sums.
            Me._LastTaxItem = Item
            Me._TaxItems.Add(Item)
        End Sub
        ''' <summary>
        ''' With one item only the group totals are set and the item keeps its own amounts; with no
        ''' items every total is zero.
        ''' </summary>
        Public Sub Calculate()
            ' First we run through all the items, and calculate the amount totals, then just do the tax calculation once

            Me._TotalAmountEx = (From o As ITaxItem In Me._TaxItems
                                 Select o.AmountExTax).ToList.Sum ' All of our items have a right tax calculation, it's just $0 for items with a tax ID but No Tax item row, so we can just sum all the tax amounts

            ' TaxRate is applied as a fraction: 30.15 at 0.1 gives 3.015, which rounds to 3.02,
            ' and the inc total becomes 33.17.
            Me._TotalAmountTax = Decimal.Round(Me._TotalAmountEx * Me._TaxRate, 2, MidpointRounding.AwayFromZero)
            Me._TotalAmountInc = Me._TotalAmountEx + Me._TotalAmountTax

            ' If we have items, and we have a last record item, we want to remove the last tax record item's tax value,
            ' then subtract that from the calculated total tax, and use the result as the last records tax value. Otherwise
            ' there's a chance that we'll get a rounding error that causes Myob to reject the total
            If Not Me._LastTaxItem Is Nothing And Me._TaxItems.Count > 1 Then
                ' As the names stand, amountIncTaxOther sums the other items' AmountTax and
                ' amountTaxOther sums their AmountIncTax; each feeds the matching assignment
                ' below.
                Dim amountIncTaxOther As Decimal = (From o As ITaxItem In Me._TaxItems
                                                Where Not o Is Me._LastTaxItem
                                                Select o.AmountTax).ToList.Sum
                Dim amountTaxOther As Decimal = (From o As ITaxItem In Me._TaxItems
                                                 Where Not o Is Me._LastTaxItem
                                                 Select o.AmountIncTax).ToList.Sum

                ' Continuing the example with three items, if the first two carry 1.01 tax each,
                ' the last item's tax becomes 3.02 - 2.02 = 1.00, so the item taxes sum to the
                ' group total; its ex-tax amount is not changed.
                Me._LastTaxItem.AmountTax = Me._TotalAmountTax - amountIncTaxOther
                ' Likewise, the last item's inc-tax amount becomes the group inc total minus the
                ' other items' inc amounts; on an invoice line this also resets its inc-tax unit
                ' price.
                Me._LastTaxItem.AmountIncTax = Me._TotalAmountInc - amountTaxOther
            End If
        End Sub
    End Class

    ''' <summary>
    ''' One group per distinct TaxId, kept in the order each id was first seen.
    ''' </summary>
    Dim _TaxGroups As New List(Of TaxGroup)

    Public Sub AddTaxItem(Item As ITaxItem)
        ' TaxId matching is exact string equality, so ids that differ only in case form separate
        ' groups.
        Dim oTaxGroup As TaxGroup = (From o As TaxGroup In Me._TaxGroups
                                    Where o.TaxId = Item.TaxId
                                    Select o).ToList.FirstOrDefault

        ' A new group takes its rate from the first item with that TaxId; the TaxRate values of
        ' later items with the same id are not consulted.
        If oTaxGroup Is Nothing Then
            oTaxGroup = New TaxGroup
            oTaxGroup.TaxId = Item.TaxId
            oTaxGroup.TaxRate = Item.TaxRate

            Me._TaxGroups.Add(oTaxGroup)
        End If

        oTaxGroup.AddItem(Item)
    End Sub

    ''' <summary>
    ''' Run this after every item has been added. Each group sums the current ex-tax amounts, which
    ''' Calculate never changes, so calling it again gives the same group totals and sets the last
    ''' item again.
    ''' </summary>
    Public Sub CalculateTax()
        For Each o As TaxGroup In Me._TaxGroups
            o.Calculate()
        Next
    End Sub
End Class
End Namespace
