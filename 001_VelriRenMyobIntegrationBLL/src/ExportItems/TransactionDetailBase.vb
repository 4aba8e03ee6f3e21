Namespace ExportItems
''' <summary>
'''     The ExportItems class hierarchy will use Compisition 
'''     to reference their parent. And use Aggregation to reference their children.
'''     Since all export items is the same business entity.
'''     we split the export items into a hierarchy manner 
'''     So it can be easier to handle and easier to cover future process changes.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class TransactionDetailBase
    ''' <summary>
    '''     Unit Price excluded tax
    ''' </summary>
    ''' <remarks></remarks>
    Private _UnitPriceExTax As Decimal
    ''' <summary>
    ''' Nothing in this class computes or cross-checks these amounts; each setter stores whatever
    ''' value it is given.
    ''' </summary>
    Public Property UnitPriceExTax() As Decimal
        Get
            Return _UnitPriceExTax
        End Get
        Set(ByVal value As Decimal)
            _UnitPriceExTax = value
        End Set
    End Property

    ''' <summary>
    '''     Unit Price included tax
    ''' </summary>
    ''' <remarks></remarks>
    Private _UnitPriceIncTax As Decimal
    Public Property UnitPriceIncTax() As Decimal
        Get
            Return _UnitPriceIncTax
        End Get
        Set(ByVal value As Decimal)
            _UnitPriceIncTax = value
        End Set
    End Property


    ''' <summary>
    '''     Quantity of the item
    ''' </summary>
    ''' <remarks></remarks>
    Private _Quantity As Decimal
    Public Property Quantity() As Decimal
        Get
            Return _Quantity
        End Get
        Set(ByVal value As Decimal)
            _Quantity = value
        End Set
    End Property


    ''' <summary>
    '''     Item price excluding tax (UnitPriceExTax * Quantity) 
    ''' </summary>
    ''' <remarks></remarks>
    Private _AmountExTax As Decimal
    ''' <summary>
    ''' Expected to equal UnitPriceExTax * Quantity, for example 12.50 * 4 = 50.00. Because it is
    ''' stored separately, it must be set again after the price or quantity changes.
    ''' </summary>
    Public Property AmountExTax() As Decimal
        Get
            Return _AmountExTax
        End Get
        Set(ByVal value As Decimal)
            _AmountExTax = value
        End Set
    End Property

    ''' <summary>
    '''     Item price including tax (UnitPriceincTax * Quantity)
    ''' </summary>
    ''' <remarks></remarks>
    Private _AmountIncTax As Decimal
    ''' <summary>
    ''' Likewise expected to equal UnitPriceIncTax * Quantity; for example, with 10% tax, 13.75 * 4
    ''' = 55.00.
    ''' </summary>
    Public Property AmountIncTax() As Decimal
        Get
            Return _AmountIncTax
        End Get
        Set(ByVal value As Decimal)
            _AmountIncTax = value
        End Set
    End Property


End Class

End Namespace
