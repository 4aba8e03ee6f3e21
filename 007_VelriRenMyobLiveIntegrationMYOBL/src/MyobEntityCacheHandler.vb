' Resolves AccountRight records by their DisplayID, or sale invoices by Number, and keeps the
' records it has downloaded for later lookups. A handler trims the code, picks a bucket key from
' it, creates the cache index for that key on first use and passes the lookup to it. A cache index
' first scans the records it already holds. It then pulls further pages of 400 from the API,
' trying each page up to three times, until the code turns up or the API reports no next page. Set
' ConnectionProperties on a handler before its first lookup, because each index receives the
' handler's value once, when it is created.
Imports MYOB.AccountRight.SDK.Contracts.Version2
Imports MYOB.AccountRight.SDK.Services
Imports MYOB.AccountRight.SDK
Imports System.Threading
Imports MYOB.AccountRight.SDK.Extensions
Imports VelriRen.MyobLiveIntegration.MYOBLive.Entities

''' <summary>
''' Base for the per-entity handlers; each subclass owns its own bucket dictionary, so caches are
''' never shared between entity types or between handler instances.
''' </summary>
Public MustInherit Class MyobEntityCacheHandler

    Private m_ConnectionProperties As MyobNetConnectionProperties
    ''' <summary>
    ''' When True, lookups are bucketed by the first character of the trimmed code; the constructors
    ''' shown set it False, so every lookup lands in the single "" bucket.
    ''' </summary>
    Protected _Indexed As Boolean
    ''' <summary>
    ''' Maps bucket key to the cache index that serves it; entries are only added, never removed, so
    ''' downloaded pages stay for the handler's lifetime.
    ''' </summary>
    Protected _Indexes As New Dictionary(Of String, MyobEntityCacheIndex)

    ''' <summary>
    ''' Returns the matching entity or Nothing when the API has no such record; cached subclasses
    ''' reject blank codes.
    ''' </summary>
    Public MustOverride Function GetEntity(ByVal Code As String) As BaseEntity

    ''' <summary>
    ''' Handed by reference to each cache index at creation, so replacing it later does not reach
    ''' indexes that already exist.
    ''' </summary>
    Public Property ConnectionProperties As MyobNetConnectionProperties
        Get
            Return m_ConnectionProperties
        End Get
        Set(value As MyobNetConnectionProperties)
            m_ConnectionProperties = value
        End Set
    End Property

End Class

''' <summary>
''' Account lookups; the other cached handlers below repeat this method, differing only in the cache
''' index type they create.
''' </summary>
Public Class MyobEntityCacheHandlerAccount
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        ' Rejects blank or whitespace-only codes; otherwise Substring(0, 1) below would fail on an
        ' empty trimmed string when indexing is on.
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        ' With indexing on, "1-1100" goes to bucket "1" and a later "2-..." code creates a second
        ' index; with it off, one index serves all codes.
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        ' The first lookup for a key creates its index; later lookups reuse it and whatever pages
        ' it has already fetched.
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexAccount
            CacheEntry.Index = Index
            ' Must precede the first GetEntity on the new index, whose page requests read the
            ' configuration, OAuth key service and credentials from this value.
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        ' The untrimmed code is passed on, so the index compares DisplayID against the code
        ' exactly as the caller gave it.
        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same bucket-then-delegate lookup as the account handler, creating category cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerCategory
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexCategory
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup as the account handler, creating customer cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerCustomer
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexCustomer
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup pattern, creating employee cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerEmployee
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexEmployee
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup pattern, creating item cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerItem
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexItem
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup pattern, creating job cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerJob
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexJob
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup pattern, creating supplier cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerSupplier
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexSupplier
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Same lookup pattern, creating tax code cache indexes.
''' </summary>
Public Class MyobEntityCacheHandlerTaxCode
    Inherits MyobEntityCacheHandler

    Public Sub New()
        _Indexed = False
    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        If Code.Trim.Length = 0 Then Throw New ArgumentException("Code is empty")
        Dim Index As String = String.Empty
        If _Indexed Then
            Index = Code.Trim.Substring(0, 1)
        Else
            Index = ""
        End If

        Dim CacheEntry As MyobEntityCacheIndex = Nothing
        If _Indexes.ContainsKey(Index) Then
            CacheEntry = _Indexes.Item(Index)
        Else
            CacheEntry = New MyobEntityCacheIndexTaxCode
            CacheEntry.Index = Index
            CacheEntry.ConnectionProperties = Me.ConnectionProperties
            _Indexes.Add(Index, CacheEntry)
        End If

        Return CacheEntry.GetEntity(Code)
    End Function

End Class

''' <summary>
''' Looks up sale invoices by Number. Invoices have no cache entry, so each lookup is one request.
''' </summary>
Public Class MyobEntityCacheHandlerInvoice
    Inherits MyobEntityCacheHandler

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        ' A new service is built on every call from the handler's connection properties, which
        ' must already be set.
        Dim service As New Services.Sale.InvoiceService(ConnectionProperties.Configuration, Nothing, ConnectionProperties.OAuthKeyService)
        ' One filtered request with no retry; the first matching invoice is returned, or Nothing
        ' when no invoice has that Number. The code is neither trimmed nor checked for blank.
        Return service.GetRange(ConnectionProperties.CompanyFile, String.Format("$filter=Number eq '{0}'", Code), ConnectionProperties.CompanyFileCredentials).Items.FirstOrDefault
    End Function

End Class

#Region "Entity Cache Indexes"
''' <summary>
''' Holds the pages downloaded for one bucket of one entity type, plus the paging cursor that
''' decides which page is requested next.
''' </summary>
Public MustInherit Class MyobEntityCacheIndex

    Protected m_ConnectionProperties As MyobNetConnectionProperties

    Public Property ConnectionProperties As MyobNetConnectionProperties
        Get
            Return m_ConnectionProperties
        End Get
        Set(value As MyobNetConnectionProperties)
            m_ConnectionProperties = value
        End Set
    End Property

    ''' <summary>
    ''' Bucket key set by the handler; empty means page through all records, otherwise only
    ''' DisplayIDs starting with this prefix are requested.
    ''' </summary>
    Public Property Index As String
        Get
            Return _Index
        End Get
        Set(value As String)
            _Index = value
        End Set
    End Property

    Public MustOverride Function GetEntity(ByVal Code As String) As BaseEntity

    Protected _Index As String

    ''' <summary>
    ''' Every record fetched so far, in page order, stored as BaseEntity; each subclass adds only
    ''' its own entity type, which keeps its DirectCast valid.
    ''' </summary>
    Protected _entityCache As New List(Of BaseEntity)
    ''' <summary>
    ''' Zero-based number of the next page to request; it advances only after a successful fetch.
    ''' </summary>
    Protected _currentPage As Integer = 0
    ''' <summary>
    ''' Page size, used both as $top and as the $skip multiplier: with page 2 next, $skip=800 and
    ''' records 801 to 1200 are requested.
    ''' </summary>
    Protected _recordsPerPage As Integer = 400
    ''' <summary>
    ''' Set as soon as a fetch is attempted, even one that fails all retries, after which lookups
    ''' scan the cache first.
    ''' </summary>
    Protected _FetchedFirstPage As Boolean = False
    ''' <summary>
    ''' Becomes True when a response has no NextPageLink; after that, a code missing from the cache
    ''' returns Nothing without any request.
    ''' </summary>
    Protected _FetchedLastPage As Boolean = False

End Class

''' <summary>
''' Account cache index; its page requests exclude header accounts, so a header account's DisplayID
''' is never found.
''' </summary>
Public Class MyobEntityCacheIndexAccount
    Inherits MyobEntityCacheIndex

    Public Sub New()

    End Sub

    Public Overrides Function GetEntity(Code As String) As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Dim FoundEntity As BaseEntity = Nothing

        ' Cached records are scanned before any request; the cast holds because this index only
        ' ever adds accounts.
        If _FetchedFirstPage Then
            FoundEntity = (From entity In _entityCache
                           Where DirectCast(entity, MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account).DisplayID = Code
                           Select entity).FirstOrDefault
        End If

        If FoundEntity Is Nothing Then
            ' Each pass fetches one more page and searches only that page, since earlier pages
            ' were already searched in the cache scan or in earlier passes.
            While FoundEntity Is Nothing And Not _FetchedLastPage
                Dim EntityList = FetchNextPage()
                ' DisplayID is compared with plain string equality, so surrounding spaces or a
                ' case difference prevent a match.
                FoundEntity = (From entity In EntityList
                               Where entity.DisplayID = Code
                               Select entity).FirstOrDefault
                ' After a page without a match, the loop waits half a second before requesting the
                ' next one; a found record returns at once.
                If FoundEntity Is Nothing Then Thread.Sleep(500)
            End While
        End If

        ' Nothing here means every page for this bucket has been fetched and none matched.
        Return FoundEntity
    End Function

    ''' <summary>
    ''' Requests page _currentPage, appends it to the cache and returns that page alone for the
    ''' caller to search. It throws once all three attempts fail.
    ''' </summary>
    Private Function FetchNextPage() As List(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account)

        ' Set before the request so the cache is scanned on every later lookup, including after
        ' this fetch throws.
        _FetchedFirstPage = True
        ' Up to three attempts with a one-second pause after each failure; a failed attempt
        ' repeats the same page because _currentPage has not moved.
        Dim RetryCount = 3
        Dim filter As String
        Dim WasSuccessful As Boolean = False
        Dim LastException As Exception = Nothing
        Dim returnList As List(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account) = Nothing
        Dim pagedCollection As MYOB.AccountRight.SDK.Contracts.Version2.PagedCollection(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account)

        While Not WasSuccessful And RetryCount > 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' No bucket prefix: only the header filter and the paging window apply, for
                    ' example "$filter=IsHeader eq false&$top=400&$skip=0" for the first page.
                    filter = String.Format("$filter=IsHeader eq false&$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' Narrows the request to DisplayIDs starting with the bucket key, so each
                    ' bucket pages through its own subset with its own cursor.
                    filter = String.Format("$filter=IsHeader eq false and startswith(DisplayID,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim accountService = New MYOB.AccountRight.SDK.Services.GeneralLedger.AccountService(Me.ConnectionProperties.Configuration, Nothing, Me.ConnectionProperties.OAuthKeyService)
                pagedCollection = accountService.GetRange(Me.ConnectionProperties.CompanyFile, filter, Me.ConnectionProperties.CompanyFileCredentials)

                WasSuccessful = True
                ' A missing NextPageLink marks this page as the last, which ends the loop in
                ' GetEntity even when the page held fewer than 400 or no records.
                _FetchedLastPage = pagedCollection.NextPageLink Is Nothing

                ' Advanced only after the request succeeded, so the next call asks for the
                ' following window of 400.
                _currentPage += 1
                returnList = pagedCollection.Items.ToList
                ' The identity converter widens each account to BaseEntity so the page can join
                ' the shared cache list.
                _entityCache.AddRange(returnList.ConvertAll(New Converter(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account, MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity)(AddressOf ConvertAccountToBaseEntity)))

            Catch ex As Exception
                ' Exceptions from both building the filter and the request are counted here; the
                ' last one is kept to be wrapped if all attempts fail.
                RetryCount -= 1
                LastException = ex
                Thread.Sleep(1000)
            End Try
        End While

        ' After three failures the last exception is wrapped as the inner exception; cache, cursor
        ' and last-page flag are left as they were before this call.
        If Not WasSuccessful Then Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", LastException.InnerException), LastException)
        Return returnList
    End Function

    ''' <summary>
    ''' Returns the same object, typed as BaseEntity, for use with ConvertAll.
    ''' </summary>
    Private Function ConvertAccountToBaseEntity(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Account) As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Return entity
    End Function

End Class

''' <summary>
''' Category cache index; same lookup and paging as the account index, without the header filter.
''' </summary>
Public Class MyobEntityCacheIndexCategory
    Inherits MyobEntityCacheIndex

    Public Sub New()

    End Sub

    Public Overrides Function GetEntity(Code As String) As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Dim FoundEntity As BaseEntity = Nothing

        If _FetchedFirstPage Then
            FoundEntity = (From entity In _entityCache
                           Where DirectCast(entity, MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category).DisplayID = Code
                           Select entity).FirstOrDefault
        End If

        If FoundEntity Is Nothing Then
            While FoundEntity Is Nothing And Not _FetchedLastPage
                Dim EntityList = FetchNextPage()
                FoundEntity = (From entity In EntityList
                               Where entity.DisplayID = Code
                               Select entity).FirstOrDefault
                If FoundEntity Is Nothing Then Thread.Sleep(500)
            End While
        End If

        Return FoundEntity
    End Function

    Private Function FetchNextPage() As List(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category)

        _FetchedFirstPage = True
        Dim RetryCount = 3
        Dim filter As String
        Dim WasSuccessful As Boolean = False
        Dim LastException As Exception = Nothing
        Dim returnList As List(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category) = Nothing
        Dim pagedCollection As MYOB.AccountRight.SDK.Contracts.Version2.PagedCollection(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category)

        While Not WasSuccessful And RetryCount > 0
            Try
                If _Index.Equals(String.Empty) Then
                    ' With no bucket prefix, the request carries only paging options, for example
                    ' "$top=400&$skip=400" for the second page.
                    filter = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    ' Bucketed requests filter on the DisplayID prefix; unlike accounts, no header
                    ' condition is added.
                    filter = String.Format("$filter=startswith(DisplayID,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim Service = New MYOB.AccountRight.SDK.Services.GeneralLedger.CategoryService(Me.ConnectionProperties.Configuration, Nothing, Me.ConnectionProperties.OAuthKeyService)
                pagedCollection = Service.GetRange(Me.ConnectionProperties.CompanyFile, filter, Me.ConnectionProperties.CompanyFileCredentials)

                WasSuccessful = True
                _FetchedLastPage = pagedCollection.NextPageLink Is Nothing

                _currentPage += 1
                returnList = pagedCollection.Items.ToList
                _entityCache.AddRange(returnList.ConvertAll(New Converter(Of MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category, MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity)(AddressOf ConvertCategoryToBaseEntity)))

            Catch ex As Exception
                RetryCount -= 1
                LastException = ex
                Thread.Sleep(1000)
            End Try
        End While

        If Not WasSuccessful Then Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", LastException.InnerException), LastException)
        Return returnList
    End Function

    Private Function ConvertCategoryToBaseEntity(entity As MYOB.AccountRight.SDK.Contracts.Version2.GeneralLedger.Category) As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Return entity
    End Function

End Class

''' <summary>
''' Customer cache index; same lookup, paging and retry rules as the category index, using the
''' customer contact service.
''' </summary>
Public Class MyobEntityCacheIndexCustomer
    Inherits MyobEntityCacheIndex

    Public Sub New()

    End Sub

    Public Overrides Function GetEntity(Code As String) As BaseEntity
        Dim FoundEntity As BaseEntity = Nothing

        ' Cached customers are scanned before any request; the cast holds because this index only
        ' adds customers.
        If _FetchedFirstPage Then
            FoundEntity = (From entity In _entityCache
                           Where DirectCast(entity, MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer).DisplayID = Code
                           Select entity).FirstOrDefault
        End If

        If FoundEntity Is Nothing Then
            While FoundEntity Is Nothing And Not _FetchedLastPage
                Dim EntityList = FetchNextPage()
                FoundEntity = (From entity In EntityList
                               Where entity.DisplayID = Code
                               Select entity).FirstOrDefault
                If FoundEntity Is Nothing Then Thread.Sleep(500)
            End While
        End If

        Return FoundEntity
    End Function

    Private Function FetchNextPage() As List(Of MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer)

        _FetchedFirstPage = True
        Dim RetryCount = 3
        Dim filter As String
        Dim WasSuccessful As Boolean = False
        Dim LastException As Exception = Nothing
        Dim returnList As List(Of MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) = Nothing
        Dim pagedCollection As MYOB.AccountRight.SDK.Contracts.Version2.PagedCollection(Of MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer)

        While Not WasSuccessful And RetryCount > 0
            Try
                ' Same filter shapes as the category index: paging only when the bucket key is
                ' empty, a DisplayID prefix filter otherwise.
                If _Index.Equals(String.Empty) Then
                    filter = String.Format("$top={0}&$skip={1}", _recordsPerPage, _recordsPerPage * _currentPage)
                Else
                    filter = String.Format("$filter=startswith(DisplayID,'{0}') eq true&$top={1}&$skip={2}", _Index, _recordsPerPage, _recordsPerPage * _currentPage)
                End If

                Dim Service = New MYOB.AccountRight.SDK.Services.Contact.CustomerService(Me.ConnectionProperties.Configuration, Nothing, Me.ConnectionProperties.OAuthKeyService)
                pagedCollection = Service.GetRange(Me.ConnectionProperties.CompanyFile, filter, Me.ConnectionProperties.CompanyFileCredentials)

                WasSuccessful = True
                _FetchedLastPage = pagedCollection.NextPageLink Is Nothing

                _currentPage += 1
                returnList = pagedCollection.Items.ToList
                _entityCache.AddRange(returnList.ConvertAll(New Converter(Of MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer, MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity)(AddressOf ConvertCustomerToBaseEntity)))

            Catch ex As Exception
                RetryCount -= 1
                LastException = ex
                Thread.Sleep(1000)
            End Try
        End While

        If Not WasSuccessful Then Throw New Exception(String.Format("ERRMYOB001::MYOB FETCH DATA::Retrieving validation MYOB Item data has failed. {0}.", LastException.InnerException), LastException)
        Return returnList
    End Function

    Private Function ConvertCustomerToBaseEntity(entity As MYOB.AccountRight.SDK.Contracts.Version2.Contact.Customer) As MYOB.AccountRight.SDK.Contracts.Version2.BaseEntity
        Return entity
    End Function

End Class

#End Region
