' Stand-in for the MYOB AccountRight SDK: the record services (cards, general ledger, inventory, sales, purchases) over the company file store.
Imports MYOB.AccountRight.SDK.Contracts
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports Newtonsoft.Json.Linq

Namespace MYOB.AccountRight.SDK.Services

    ''' <summary>
    ''' Reads one record type. A service over a base type (InvoiceService, BillService) reads the records of
    ''' every kind it covers.
    ''' </summary>
    Public MustInherit Class ReadableRangeService(Of T As BaseEntity)
        Protected ReadOnly Configuration As IApiConfiguration
        Protected ReadOnly KeyService As IOAuthKeyService
        Private ReadOnly _resources As String()

        Protected Sub New(configuration As IApiConfiguration, keyService As IOAuthKeyService, ParamArray resources As String())
            Me.Configuration = configuration
            Me.KeyService = keyService
            _resources = If(resources.Length = 0, {GetType(T).Name}, resources)
        End Sub

        ''' <summary>
        ''' Reads every record of each resource from the local company file store and pages them in
        ''' memory, ignoring errorLevel; the SDK sends the query to the API over HTTP instead.
        ''' </summary>
        Public Function GetRange(companyFile As CompanyFile, queryString As String, credentials As ICompanyFileCredentials, Optional errorLevel As Object = Nothing) As PagedCollection(Of T)
            Dim store As CompanyFileStore = CompanyFileStore.Open(Configuration, KeyService, companyFile, credentials)
            Dim records As New List(Of JObject)
            For Each resource As String In _resources
                records.AddRange(store.Read(resource))
            Next
            Return ODataQuery.Page(Of T)(records, queryString, store.ResourceAddress(_resources(0)))
        End Function
    End Class

    ''' <summary>
    ''' Reads and writes one record type. UniqueField names the field no two records may share.
    ''' </summary>
    Public MustInherit Class MutableService(Of T As BaseEntity)
        Inherits ReadableRangeService(Of T)

        Private ReadOnly _uniqueField As String

        Protected Sub New(configuration As IApiConfiguration, keyService As IOAuthKeyService, uniqueField As String)
            MyBase.New(configuration, keyService)
            _uniqueField = uniqueField
        End Sub

        Private Function Save(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials, isNew As Boolean) As JObject
            Return CompanyFileStore.Open(Configuration, KeyService, companyFile, credentials).Save(GetType(T).Name, entity, _uniqueField, isNew)
        End Function

        ''' <summary>
        ''' Stores a new record and returns its address.
        ''' </summary>
        Public Function Insert(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials) As String
            Return CStr(Save(companyFile, entity, credentials, True)("URI"))
        End Function

        ''' <summary>
        ''' Stores a new record and returns it as stored, with its UID.
        ''' </summary>
        Public Function InsertEx(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials) As T
            Return Save(companyFile, entity, credentials, True).ToObject(Of T)()
        End Function

        ''' <summary>
        ''' No Delete is offered, unlike the SDK's MutableService, so a record stored here can be
        ''' inserted or updated but not removed.
        ''' </summary>
        Public Function Update(companyFile As CompanyFile, entity As T, credentials As ICompanyFileCredentials) As String
            Return CStr(Save(companyFile, entity, credentials, False)("URI"))
        End Function
    End Class

End Namespace

Namespace MYOB.AccountRight.SDK.Services.Contact
    Public Class CustomerService
        Inherits MutableService(Of Contracts.Version2.Contact.Customer)
        ''' <summary>
        ''' webFactory is ignored here, as in every service of this file, because records come from
        ''' the local store rather than through the web request factory the SDK uses.
        ''' </summary>
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "DisplayID")
        End Sub
    End Class

    Public Class SupplierService
        Inherits MutableService(Of Contracts.Version2.Contact.Supplier)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "DisplayID")
        End Sub
    End Class

    Public Class EmployeeService
        Inherits ReadableRangeService(Of Contracts.Version2.Contact.Employee)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.GeneralLedger
    ''' <summary>
    ''' Read-only here, where the SDK's AccountService can also insert and update accounts.
    ''' </summary>
    Public Class AccountService
        Inherits ReadableRangeService(Of Contracts.Version2.GeneralLedger.Account)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class

    Public Class TaxCodeService
        Inherits ReadableRangeService(Of Contracts.Version2.GeneralLedger.TaxCode)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class

    Public Class JobService
        Inherits ReadableRangeService(Of Contracts.Version2.GeneralLedger.Job)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class

    Public Class CategoryService
        Inherits ReadableRangeService(Of Contracts.Version2.GeneralLedger.Category)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Inventory
    Public Class ItemService
        Inherits MutableService(Of Contracts.Version2.Inventory.Item)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "Number")
        End Sub
    End Class

    Public Class InventoryAdjustmentService
        Inherits MutableService(Of Contracts.Version2.Inventory.InventoryAdjustment)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Sale
    ''' <summary>
    ''' Reads item and service invoices together.
    ''' </summary>
    Public Class InvoiceService
        Inherits ReadableRangeService(Of Contracts.Version2.Sale.Invoice)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "ItemInvoice", "ServiceInvoice")
        End Sub
    End Class

    Public Class ItemInvoiceService
        Inherits MutableService(Of Contracts.Version2.Sale.ItemInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ServiceInvoiceService
        Inherits MutableService(Of Contracts.Version2.Sale.ServiceInvoice)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ItemOrderService
        Inherits MutableService(Of Contracts.Version2.Sale.ItemOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ServiceOrderService
        Inherits MutableService(Of Contracts.Version2.Sale.ServiceOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    ''' <summary>
    ''' Read-only here, where the SDK's CustomerPaymentService can also record payments.
    ''' </summary>
    Public Class CustomerPaymentService
        Inherits ReadableRangeService(Of Contracts.Version2.Sale.CustomerPayment)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class

    Public Class CreditSettlementService
        Inherits ReadableRangeService(Of Contracts.Version2.Sale.CreditSettlement)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService)
        End Sub
    End Class
End Namespace

Namespace MYOB.AccountRight.SDK.Services.Purchase
    ''' <summary>
    ''' Reads item and service bills together.
    ''' </summary>
    Public Class BillService
        Inherits ReadableRangeService(Of Contracts.Version2.Purchase.Bill)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, "ItemBill", "ServiceBill")
        End Sub
    End Class

    Public Class ItemBillService
        Inherits MutableService(Of Contracts.Version2.Purchase.ItemBill)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ServiceBillService
        Inherits MutableService(Of Contracts.Version2.Purchase.ServiceBill)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ItemPurchaseOrderService
        Inherits MutableService(Of Contracts.Version2.Purchase.ItemPurchaseOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class

    Public Class ServicePurchaseOrderService
        Inherits MutableService(Of Contracts.Version2.Purchase.ServicePurchaseOrder)
        Public Sub New(configuration As IApiConfiguration, Optional webFactory As Object = Nothing, Optional keyService As IOAuthKeyService = Nothing)
            MyBase.New(configuration, keyService, Nothing)
        End Sub
    End Class
End Namespace
