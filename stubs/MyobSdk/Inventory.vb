' Stand-in for the MYOB AccountRight SDK: the inventory contracts (items, adjustments) and the item link.
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger

Namespace MYOB.AccountRight.SDK.Contracts.Version2.Inventory

    ''' <summary>
    ''' The SDK's Item also carries buying and selling details, prices and an asset account; this
    ''' stub keeps only these fields.
    ''' </summary>
    Public Class Item
        Inherits BaseEntity
        Public Property Number As String
        Public Property Name As String
        Public Property Description As String
        Public Property IsActive As Boolean = True
        Public Property IsBought As Boolean
        Public Property IsSold As Boolean
        Public Property IsInventoried As Boolean
        Public Property QuantityOnHand As Decimal
        Public Property IncomeAccount As AccountLink
        Public Property ExpenseAccount As AccountLink
    End Class

    Public Class ItemLink
        Inherits BaseLink
        Public Property Number As String
        Public Property Name As String
    End Class

    Public Class InventoryAdjustment
        Inherits BaseEntity
        Public Property [Date] As DateTime
        Public Property Lines As IList(Of InventoryAdjustmentLine)
    End Class

    Public Class InventoryAdjustmentLine
        Public Property Item As ItemLink
        Public Property Quantity As Decimal
    End Class

End Namespace
