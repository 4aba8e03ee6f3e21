' Gathers MYOB AccountRight entities for export, each wrapped in a MyobExportQueueItem that
' carries a tag and a Ready or Exported status. Callers queue entities with Add, find existing
' customers, suppliers or inventory items by their key through the InQueue and Get methods, and
' mark items Exported as they go. The count properties and ProgressPerCent then report progress
' from those statuses. Every view and count is rebuilt on each call from the one private list, so
' nothing is cached.
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.Sale

Public Class MyobExportQueue


    ''' <summary>
    ''' The single backing list, kept in insertion order; every typed view and count below filters
    ''' it.
    ''' </summary>
    Private _exportItems As New List(Of MyobExportQueueItem)
    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Contact.Customer
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Contact.Customer</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Customers() As List(Of MyobExportQueueItem)
        Get
            ' Matching uses Is on the exact runtime type, so a subclass of Customer is not listed,
            ' and every queued entity must be non-Nothing because GetType is called on it. The
            ' list is new on each call, but its elements are the queue's own items, so changing
            ' their status changes the counts.
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) Select x).ToList
        End Get
    End Property

    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Contact.Supplier
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Contact.Supplier</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Suppliers() As List(Of MyobExportQueueItem)
        Get
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) Select x).ToList
        End Get
    End Property

    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Inventory.Item
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Inventory.Item</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Items() As List(Of MyobExportQueueItem)
        Get
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item) Select x).ToList
        End Get
    End Property

    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Sale.Invoice, Sale.ItemInvoice or Sale.ServiceInvoice
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Sale.Invoice, Sale.ItemInvoice or Sale.ServiceInvoice</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Invoices() As List(Of MyobExportQueueItem)
        Get
            ' An item is included when its runtime type is any one of the three invoice types; Or
            ' evaluates all three comparisons.
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.ItemInvoice) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.ServiceInvoice) Select x).ToList
        End Get
    End Property

    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Sale.Order, Sale.ItemOrder or Sale.ServiceOrder
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Sale.Order, Sale.ItemOrder or Sale.ServiceOrder</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Orders() As List(Of MyobExportQueueItem)
        Get
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.Order) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.ItemOrder) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Sale.ServiceOrder) Select x).ToList
        End Get
    End Property

    ''' <summary>
    ''' Searches the ExportQueueCollection for nItems within the collection of type Purchase.Bill, Purchase.ItemBill or Purchase.ServiceBill
    ''' </summary>
    ''' <returns>System.Collections.Generic.List(Of MyobExportQueueItem) of type Purchase.Bill, Purchase.ItemBill or Purchase.ServiceBill</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Bills() As List(Of MyobExportQueueItem)
        Get
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.Bill) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.ItemBill) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.ServiceBill) Select x).ToList
        End Get
    End Property

    Public ReadOnly Property PurchaseOrders() As List(Of MyobExportQueueItem)
        Get
            ' Same exact-type filter as Bills, applied to the three purchase order types.
            Return (From x In _exportItems Where x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.PurchaseOrder) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.ItemPurchaseOrder) Or x.Entity.GetType() Is GetType(MYOB.AccountRight.SDK.Contracts.Version2.Purchase.ServicePurchaseOrder) Select x).ToList
        End Get
    End Property

    Public Function IsItemInQueue(Number As String) As Boolean
        ' Searches the Items view, so every entity cast here is already an Inventory.Item; returns
        ' True if at least one queued item has this Number.
        Return (From x In Items Where CType(x.Entity, MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item).Number = Number Select x).Any
    End Function

    Public Function IsCustomerInQueue(DisplayID As String) As Boolean
        Return (From x In Customers Where DirectCast(x.Entity, Contact.Customer).DisplayID = DisplayID Select x).Any
    End Function

    Public Function IsSupplierInQueue(DisplayID As String) As Boolean
        Return (From x In Suppliers Where DirectCast(x.Entity, Contact.Supplier).DisplayID = DisplayID Select x).Any
    End Function

    Public Sub Add(entity As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity)
        ' Queues the entity with an empty tag.
        Add(entity, String.Empty)
    End Sub

    Public Sub Add(ByVal entity As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity,
                   ByVal tag As String)
        ' Duplicates are not checked here, so callers that need one entry per contact or item test
        ' with the InQueue methods first. The new item starts with Ready status from its field
        ' initializer.
        _exportItems.Add(New MyobExportQueueItem With {
                            .Entity = entity,
                            .Tag = tag
                            })
    End Sub

    Public Function GetCustomer(DisplayID As String) As MyobExportQueueItem
        ' Returns the first match in insertion order, or Nothing when no queued customer has this
        ' DisplayID.
        Return (From x In Customers Where DirectCast(x.Entity, Contact.Customer).DisplayID = DisplayID Select x).FirstOrDefault
    End Function

    Public Function GetSupplier(DisplayID As String) As MyobExportQueueItem
        Return (From x In Suppliers Where DirectCast(x.Entity, Contact.Supplier).DisplayID = DisplayID Select x).FirstOrDefault
    End Function

    Public Function GetItem(Number As String) As MyobExportQueueItem
        Return (From x In Items Where DirectCast(x.Entity, Inventory.Item).Number = Number Select x).FirstOrDefault
    End Function

    Public ReadOnly Property TotalCount As Integer
        Get
            Return _exportItems.Count
        End Get
    End Property

    Public ReadOnly Property ExportedCount As Integer
        Get
            ' Counts only items marked Exported; PendingCount below counts those still Ready.
            Return (From x In _exportItems Where x.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Exported Select x).Count
        End Get
    End Property

    Public ReadOnly Property PendingCount As Integer
        Get
            Return (From x In _exportItems Where x.ExportStatus = MyobExportQueueItem.ExportStatusEnum.Ready Select x).Count
        End Get
    End Property

    Public ReadOnly Property ProgressPerCent() As Integer
        Get
            Dim Total As Integer = TotalCount
            Dim Exported As Integer = ExportedCount
            Dim Percent As Integer = 0
            ' Nothing exported returns 0 without dividing, which also covers an empty queue.
            ' Otherwise, for example, 3 of 7 gives 300 / 7 = 42.86 (VB "/" yields a Double),
            ' rounded up to 43; rounding up means 199 of 200 already reports 100.
            If Exported > 0 Then Percent = Convert.ToInt32(Math.Ceiling((100 * Exported) / Total))
            Return Percent
        End Get
    End Property

End Class
