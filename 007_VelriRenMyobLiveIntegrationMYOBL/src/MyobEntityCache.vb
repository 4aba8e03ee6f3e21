' Resolves MYOB AccountRight entities and their lightweight link objects from a lookup key such as
' a DisplayID, Number or tax Code, and memoises the links so repeated lookups are answered
' locally. Full entities come from handler objects that the constructor registers under fixed
' string keys. Each Get method gives its handler this class's ConnectionProperties the first time
' it is used, then asks it for the entity. The Link methods first scan one shared list of links;
' only on a miss do they fetch the entity through the matching Get method, convert it and append
' the result. The OrDefault methods add a key-only placeholder when no entity exists, and the
' Exist methods test a Get result for Nothing, so ConnectionProperties must be set before the
' first Get call for a kind.
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCode
Imports MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Job
Imports MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer

''' <summary>
''' Each instance holds its own handler registry and its own link list, so two instances share no
''' cached links.
''' </summary>
Public Class MyobEntityCache
    'Cache
    Private _entityCache1 As New Dictionary(Of String, MyobEntityCacheHandler)
    ''' <summary>
    ''' Holds links of every kind in one list. The typed Links properties separate them by exact
    ''' runtime type, so every lookup scans all cached links, not just those of one kind. Entries
    ''' are only ever added here, never removed.
    ''' </summary>
    Private _linkCache As New List(Of BaseLink)
    ''' <summary>
    ''' Copied into each handler lazily, on that handler's first Get call and only while the
    ''' handler's own value is Nothing. Setting this afterwards does not reach handlers that already
    ''' have a connection.
    ''' </summary>
    Public Property ConnectionProperties As Entities.MyobNetConnectionProperties

    ''' <summary>
    ''' Registers one handler per kind. The invoice handler is stored under ItemInvoice, the key
    ''' GetInvoice uses. Dictionary.Add throws on a repeated key, so each name may appear only once.
    ''' </summary>
    Public Sub New()
        _entityCache1.Add("Account", New MyobEntityCacheHandlerAccount())
        _entityCache1.Add("Customer", New MyobEntityCacheHandlerCustomer())
        _entityCache1.Add("Supplier", New MyobEntityCacheHandlerSupplier())
        _entityCache1.Add("Employee", New MyobEntityCacheHandlerEmployee())
        _entityCache1.Add("Item", New MyobEntityCacheHandlerItem())
        _entityCache1.Add("Job", New MyobEntityCacheHandlerJob())
        _entityCache1.Add("TaxCode", New MyobEntityCacheHandlerTaxCode())
        _entityCache1.Add("Category", New MyobEntityCacheHandlerCategory())
        _entityCache1.Add("ItemInvoice", New MyobEntityCacheHandlerInvoice())
    End Sub

    ''' <summary>
    ''' Builds an AccountLink from the account's UID, URI, DisplayID and Name as they are at
    ''' conversion time. GetAccountLink caches the result, so the link keeps those values.
    ''' </summary>
    Private Function ConvertAccountToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.AccountLink
        Dim link As New GeneralLedger.AccountLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.DisplayID = entity.DisplayID
        link.Name = entity.Name
        Return link
    End Function

    ''' <summary>
    ''' Copies UID, URI, Number and Name. Items are identified by Number rather than DisplayID,
    ''' which matches the search in GetItemLink.
    ''' </summary>
    Private Function ConvertItemToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.ItemLink
        Dim link As New Inventory.ItemLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.Number = entity.Number
        link.Name = entity.Name
        Return link
    End Function

    ''' <summary>
    ''' The link's Name comes from CompanyName, not from any personal name fields of the customer.
    ''' </summary>
    Private Function ConvertCustomerToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink
        Dim link As New Contact.CustomerLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.DisplayID = entity.DisplayID
        link.Name = entity.CompanyName
        Return link
    End Function

    Private Function ConvertEmployeeToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Employee) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.EmployeeLink
        Dim link As New Contact.EmployeeLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.DisplayID = entity.DisplayID
        ' Joins the two names with one space, so FirstName Ann and LastName Lee give Ann Lee. VB's
        ' & treats Nothing as an empty string, so a missing LastName leaves Ann followed by a
        ' trailing space.
        link.Name = entity.FirstName & " " & entity.LastName
        Return link
    End Function

    ''' <summary>
    ''' Same shape as the customer conversion: the link's Name comes from CompanyName.
    ''' </summary>
    Private Function ConvertSupplierToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink
        Dim link As New Contact.SupplierLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.DisplayID = entity.DisplayID
        link.Name = entity.CompanyName
        Return link
    End Function

    ''' <summary>
    ''' Jobs, like items, are identified by Number.
    ''' </summary>
    Private Function ConvertJobToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Job) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.JobLink
        Dim link As New GeneralLedger.JobLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.Number = entity.Number
        link.Name = entity.Name
        Return link
    End Function

    ''' <summary>
    ''' Only UID, URI and Code are copied, so tax code links carry no name, and GetTaxCodeLink
    ''' matches them on Code.
    ''' </summary>
    Private Function ConvertTaxCodeToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCode) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCodeLink
        Dim link As New GeneralLedger.TaxCodeLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.Code = entity.Code
        Return link
    End Function

    ''' <summary>
    ''' Categories are keyed by DisplayID, and the conversion copies UID, URI, DisplayID and Name.
    ''' </summary>
    Private Function ConvertCategoryToLink(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.CategoryLink
        Dim link As New GeneralLedger.CategoryLink
        link.UID = entity.UID
        link.URI = entity.URI
        link.DisplayID = entity.DisplayID
        link.Name = entity.Name
        Return link
    End Function

    Dim _AccountsLoaded As Boolean = False
    Dim _ItemsLoaded As Boolean = False
    Dim _CustomersLoaded As Boolean = False
    Dim _SuppliersLoaded As Boolean = False
    Dim _EmployeesLoaded As Boolean = False
    Dim _JobsLoaded As Boolean = False
    Dim _TaxCodesLoaded As Boolean = False
    Dim _CategoriesLoaded As Boolean = False
    Dim _InvoicesLoaded As Boolean = False

    Private Function AccountsLoaded() As Boolean
        Return _AccountsLoaded
    End Function

    Private Function ItemsLoaded() As Boolean
        Return _ItemsLoaded
    End Function

    Private Function CustomersLoaded() As Boolean
        Return _CustomersLoaded
    End Function

    Private Function SuppliersLoaded() As Boolean
        Return _SuppliersLoaded
    End Function

    Private Function EmployeesLoaded() As Boolean
        Return _EmployeesLoaded
    End Function

    Private Function JobsLoaded() As Boolean
        Return _JobsLoaded
    End Function

    Private Function TaxCodesLoaded() As Boolean
        Return _TaxCodesLoaded
    End Function

    Private Function CategoriesLoaded() As Boolean
        Return _CategoriesLoaded
    End Function

    Private Function InvoicesLoaded() As Boolean
        Return _InvoicesLoaded
    End Function

    Private ReadOnly Property AccountLinks() As List(Of GeneralLedger.AccountLink)
        Get
            ' Filters with GetType Is rather than TypeOf, so only links whose runtime type is
            ' exactly AccountLink match. ToList builds a new snapshot on every read. Each Links
            ' property below follows the same pattern.
            Return (From x In _linkCache
                    Where x.GetType Is GetType(GeneralLedger.AccountLink)
                    Select CType(x, GeneralLedger.AccountLink)).ToList()
        End Get
    End Property

    Private ReadOnly Property ItemLinks() As List(Of Inventory.ItemLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(Inventory.ItemLink)
                    Select CType(x, Inventory.ItemLink)).ToList()
        End Get
    End Property


    Private ReadOnly Property CustomerLinks() As List(Of Contact.CustomerLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(Contact.CustomerLink)
                    Select CType(x, Contact.CustomerLink)).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other Links properties this one is public. Callers receive a new list, so adding
    ''' to or removing from it does not change the cache, but the link objects in it are the same
    ''' instances the cache holds.
    ''' </summary>
    Public ReadOnly Property SupplierLinks() As List(Of Contact.SupplierLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(Contact.SupplierLink)
                    Select CType(x, Contact.SupplierLink)).ToList()
        End Get
    End Property

    Private ReadOnly Property EmployeeLinks() As List(Of Contact.EmployeeLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(Contact.EmployeeLink)
                    Select CType(x, Contact.EmployeeLink)).ToList()
        End Get
    End Property

    Private ReadOnly Property JobLinks() As List(Of GeneralLedger.JobLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(GeneralLedger.JobLink)
                    Select CType(x, GeneralLedger.JobLink)).ToList()
        End Get
    End Property

    Private ReadOnly Property TaxCodeLinks() As List(Of GeneralLedger.TaxCodeLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(GeneralLedger.TaxCodeLink)
                    Select CType(x, GeneralLedger.TaxCodeLink)).ToList()
        End Get
    End Property

    Private ReadOnly Property CategoryLinks() As List(Of GeneralLedger.CategoryLink)
        Get
            Return (From x In _linkCache
                    Where x.GetType Is GetType(GeneralLedger.CategoryLink)
                    Select CType(x, GeneralLedger.CategoryLink)).ToList()
        End Get
    End Property

    'Account
    Public Function GetAccount(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account
        ' Indexes the handler registry with a literal key. Every Get method below follows the same
        ' three steps: fetch the handler, supply the connection, ask for the entity.
        Dim handler As MyobEntityCacheHandler = _entityCache1("Account")
        ' Fills in the connection only when the handler has none, so the first call after
        ' ConnectionProperties is set fixes that handler's connection. If this class's property is
        ' still Nothing, the handler stays unset and the check runs again on the next call.
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = handler.GetEntity(DisplayID)

        ' CType passes a Nothing result through unchanged and throws InvalidCastException if the
        ' handler returns an object that is not an Account.
        Return CType(entity, GeneralLedger.Account)
    End Function

    Public Function GetItem(Number As String) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.Item
        Dim handler As MyobEntityCacheHandler = _entityCache1("Item")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        ' Item lookups pass the item Number as the handler key.
        Dim entity = CType(handler.GetEntity(Number), Inventory.Item)

        Return CType(entity, Inventory.Item)

    End Function

    Public Function GetCustomer(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer
        Dim handler As MyobEntityCacheHandler = _entityCache1("Customer")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(DisplayID), Contact.Customer)

        Return CType(entity, Contact.Customer)
    End Function

    Public Function GetSupplier(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Supplier
        Dim handler As MyobEntityCacheHandler = _entityCache1("Supplier")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(DisplayID), Contact.Supplier)

        Return CType(entity, Contact.Supplier)
    End Function

    Public Function GetInvoice(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Sale.Invoice
        ' Invoices use the ItemInvoice registry key. No invoice link method exists, so invoices
        ' are only ever fetched whole here.
        Dim handler As MyobEntityCacheHandler = _entityCache1("ItemInvoice")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(DisplayID), Sale.Invoice)

        Return CType(entity, Sale.Invoice)
    End Function

    Public Function GetEmployee(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Employee
        Dim handler As MyobEntityCacheHandler = _entityCache1("Employee")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(DisplayID), Contact.Employee)

        Return CType(entity, Contact.Employee)
    End Function

    Public Function GetJob(Number As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Job
        Dim handler As MyobEntityCacheHandler = _entityCache1("Job")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(Number), GeneralLedger.Job)

        Return CType(entity, GeneralLedger.Job)
    End Function

    Public Function GetTaxCode(Code As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCode
        Dim handler As MyobEntityCacheHandler = _entityCache1("TaxCode")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        ' Tax codes are looked up by Code rather than by DisplayID.
        Dim entity = CType(handler.GetEntity(Code), GeneralLedger.TaxCode)

        Return CType(entity, GeneralLedger.TaxCode)
    End Function

    Public Function GetCategory(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category
        Dim handler As MyobEntityCacheHandler = _entityCache1("Category")
        If (handler.ConnectionProperties Is Nothing) Then
            handler.ConnectionProperties = Me.ConnectionProperties
        End If
        Dim entity = CType(handler.GetEntity(DisplayID), GeneralLedger.Category)

        Return CType(entity, GeneralLedger.Category)
    End Function


    ''' <summary>
    ''' Returns a cached AccountLink or builds one. A hit in the link list answers without touching
    ''' the handler; a miss fetches the account, converts it and appends the link. When no account
    ''' exists, Nothing is returned and nothing is cached, so every later call for that DisplayID
    ''' repeats the handler lookup.
    ''' </summary>
    Public Function GetAccountLink(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.AccountLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.AccountLink = Nothing

        ' FirstOrDefault takes the first match, so if two links with the same DisplayID were ever
        ' cached, the one added earliest wins.
        returnLink = AccountLinks.Where(Function(x) x.DisplayID = DisplayID).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As GeneralLedger.Account = GetAccount(DisplayID)
            ' Skipping the add when the entity is Nothing keeps empty links out of the cache. Only
            ' the OrDefault methods cache links that have no entity behind them.
            If (Not entity Is Nothing) Then
                returnLink = ConvertAccountToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    Public Function GetItemLink(Number As String) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.ItemLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.ItemLink = Nothing

        ' Matches on Number. A placeholder added by GetItemLinkOrDefault also matches here, so
        ' once one exists this method returns it and no longer asks the handler.
        returnLink = ItemLinks.Where(Function(x) x.Number = Number).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As Inventory.Item = GetItem(Number)
            If (Not entity Is Nothing) Then
                returnLink = ConvertItemToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    'GetCustomerLinkByDisplayID
    Public Function GetCustomerLink(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink = Nothing

        ' Matches on DisplayID and follows the same hit-or-fetch flow as GetAccountLink, including
        ' returning Nothing without caching when the customer does not exist.
        returnLink = CustomerLinks.Where(Function(x) x.DisplayID = DisplayID).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As Contact.Customer = GetCustomer(DisplayID)
            If (Not entity Is Nothing) Then
                returnLink = ConvertCustomerToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    'GetSupplierLinkByDisplayID
    Public Function GetSupplierLink(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink = Nothing

        ' Searches the public SupplierLinks snapshot. A placeholder from GetSupplierLinkOrDefault
        ' satisfies this search just as a real link does.
        returnLink = SupplierLinks.Where(Function(x) x.DisplayID = DisplayID).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As Contact.Supplier = GetSupplier(DisplayID)
            If (Not entity Is Nothing) Then
                returnLink = ConvertSupplierToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    'GetEmployeeLinkByDisplayID
    Public Function GetEmployeeLink(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.EmployeeLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Contact.EmployeeLink = Nothing

        ' Employee links are matched by DisplayID. Their Name is the joined first and last name
        ' built by ConvertEmployeeToLink.
        returnLink = EmployeeLinks.Where(Function(x) x.DisplayID = DisplayID).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As Contact.Employee = GetEmployee(DisplayID)
            If (Not entity Is Nothing) Then
                returnLink = ConvertEmployeeToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    Public Function GetJobLink(Number As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.JobLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.JobLink = Nothing

        ' Searched by Number, as items are.
        returnLink = JobLinks.Where(Function(x) x.Number = Number).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As GeneralLedger.Job = GetJob(Number)
            If (Not entity Is Nothing) Then
                returnLink = ConvertJobToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink
    End Function

    Public Function GetTaxCodeLink(Code As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCodeLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.TaxCodeLink = Nothing

        ' Searched by Code. Because tax code links carry no Name, callers get only UID, URI and
        ' Code.
        returnLink = TaxCodeLinks.Where(Function(x) x.Code = Code).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As GeneralLedger.TaxCode = GetTaxCode(Code)
            If (Not entity Is Nothing) Then
                returnLink = ConvertTaxCodeToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink

    End Function

    Public Function GetCategoryLink(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.CategoryLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.CategoryLink = Nothing

        ' Same cache-then-fetch flow, here for categories keyed by DisplayID.
        returnLink = CategoryLinks.Where(Function(x) x.DisplayID = DisplayID).Select(Function(x) x).FirstOrDefault
        If returnLink Is Nothing Then
            'If not exists create it
            Dim entity As GeneralLedger.Category = GetCategory(DisplayID)
            If (Not entity Is Nothing) Then
                returnLink = ConvertCategoryToLink(entity)

                _linkCache.Add(returnLink)
            End If
        End If
        Return returnLink

    End Function


    ''' <summary>
    ''' Never returns Nothing. When no item exists for Number, a placeholder ItemLink is created and
    ''' cached holding only that Number, with UID, URI and Name left unset.
    ''' </summary>
    Public Function GetItemLinkOrDefault(Number As String) As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.ItemLink
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Inventory.ItemLink

        returnLink = GetItemLink(Number)
        If returnLink Is Nothing Then
            returnLink = New Inventory.ItemLink
            returnLink.Number = Number

            ' Caching the placeholder means a second call with the same Number finds it in
            ' GetItemLink's search. The handler is not queried again, and the same placeholder
            ' object is returned from then on.
            _linkCache.Add(returnLink)
        End If

        Return returnLink
    End Function


    'GetCustomerLinkByDisplayID
    Public Function GetCustomerLinkOrDefault(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink
        ' Customer counterpart of GetItemLinkOrDefault: a miss yields a cached placeholder that
        ' carries only the requested DisplayID.
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Contact.CustomerLink

        returnLink = GetCustomerLink(DisplayID)
        If returnLink Is Nothing Then
            returnLink = New Contact.CustomerLink
            returnLink.DisplayID = DisplayID

            _linkCache.Add(returnLink)
        End If
        Return returnLink
    End Function

    'GetSupplierLinkByDisplayID
    Public Function GetSupplierLinkOrDefault(DisplayID As String) As MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink
        ' Supplier counterpart: the placeholder's DisplayID is the requested value and every other
        ' field keeps its default.
        Dim returnLink As MYOB.AccountRight.SDK.Contracts.Version2.Contact.SupplierLink

        returnLink = GetSupplierLink(DisplayID)
        If returnLink Is Nothing Then
            returnLink = New Contact.SupplierLink
            returnLink.DisplayID = DisplayID

            _linkCache.Add(returnLink)
        End If

        Return returnLink

    End Function

    'Exists
    Public Function ExistAccount(DisplayID As String) As Boolean
        ' Existence is decided by a full entity fetch through the handler, not by the link cache,
        ' so a placeholder link from an OrDefault method does not make this return True.
        Return (Not GetAccount(DisplayID) Is Nothing)
    End Function

    Public Function ExistItem(Number As String) As Boolean
        Return (Not GetItem(Number) Is Nothing)
    End Function

    Public Function ExistCustomer(DisplayID As String) As Boolean
        Return (Not GetCustomer(DisplayID) Is Nothing)
    End Function

    Public Function ExistSupplier(DisplayID As String) As Boolean
        Return (Not GetSupplier(DisplayID) Is Nothing)
    End Function

    ''' <summary>
    ''' Goes through GetInvoice and therefore the handler registered under ItemInvoice.
    ''' </summary>
    Public Function ExistInvoice(DisplayID As String) As Boolean
        Return (Not GetInvoice(DisplayID) Is Nothing)
    End Function

    Public Function ExistEmployee(DisplayID As String) As Boolean
        Return (Not GetEmployee(DisplayID) Is Nothing)
    End Function

    Public Function ExistJob(Number As String) As Boolean
        Return (Not GetJob(Number) Is Nothing)
    End Function

    Public Function ExistTaxCode(Code As String) As Boolean
        Return (Not GetTaxCode(Code) Is Nothing)
    End Function

    Public Function ExistCategory(DisplayID As String) As Boolean
        ' True only when the category handler returns an object; a Nothing result gives False.
        Return (Not GetCategory(DisplayID) Is Nothing)
    End Function
End Class
